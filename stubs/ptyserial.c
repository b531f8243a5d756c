/* Stand-in glue for the serial line (not part of the program): an LD_PRELOAD library that lets
 * Mono's SerialPort open a pseudo-terminal. On a pty, glibc's tcsetattr refuses a parity that
 * does not stick (EINVAL) and the modem-line ioctls fail (ENOTTY). For pseudo-terminals only,
 * this keeps the asked parity bits aside (cleared before the real tcsetattr, reported back by
 * tcgetattr) and lets TIOCMGET/TIOCMSET/TIOCMBIS/TIOCMBIC succeed. Other files are untouched.
 * Build: gcc -shared -fPIC -o ptyserial.so ptyserial.c -ldl */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <sys/stat.h>
#include <sys/sysmacros.h>
#include <termios.h>

static tcflag_t kept_parity[4096];

static int is_pty(int fd)
{
    struct stat st;
    /* Unix98 pty slaves have the majors 136 to 143. */
    return fd >= 0 && fd < 4096 && fstat(fd, &st) == 0 && S_ISCHR(st.st_mode)
        && major(st.st_rdev) >= 136 && major(st.st_rdev) <= 143;
}

int tcsetattr(int fd, int act, const struct termios *t)
{
    static int (*real)(int, int, const struct termios *);
    if (!real)
        real = dlsym(RTLD_NEXT, "tcsetattr");
    if (!is_pty(fd))
        return real(fd, act, t);
    struct termios plain = *t;
    kept_parity[fd] = t->c_cflag & (PARENB | PARODD);
    plain.c_cflag &= ~(PARENB | PARODD);
    return real(fd, act, &plain);
}

int tcgetattr(int fd, struct termios *t)
{
    static int (*real)(int, struct termios *);
    if (!real)
        real = dlsym(RTLD_NEXT, "tcgetattr");
    int r = real(fd, t);
    if (r == 0 && is_pty(fd))
        t->c_cflag |= kept_parity[fd];
    return r;
}

int ioctl(int fd, unsigned long req, ...)
{
    static int (*real)(int, unsigned long, ...);
    va_list ap;
    va_start(ap, req);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (!real)
        real = dlsym(RTLD_NEXT, "ioctl");
    if ((req == TIOCMGET || req == TIOCMSET || req == TIOCMBIS || req == TIOCMBIC) && is_pty(fd)) {
        if (req == TIOCMGET)
            *(int *)arg = TIOCM_DTR | TIOCM_RTS | TIOCM_CTS | TIOCM_DSR | TIOCM_CAR;
        return 0;
    }
    return real(fd, req, arg);
}
