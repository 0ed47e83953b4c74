/*
 * Stand-in for the hardware side of a serial cable (LD_PRELOAD shim), used only when a
 * program or test talks to a device stand-in through a socat pty pair.
 * A pty has no modem-control lines and no UART, so Mono's SerialPort fails on it with
 * "Inappropriate ioctl for device" or, for even parity, "Invalid argument". This shim:
 *  - ioctl: when the real call fails with ENOTTY for TIOCMGET/TIOCMSET/TIOCMBIS/TIOCMBIC
 *    it returns 0 (TIOCMGET reports DSR|CTS|CD); for TIOCGSERIAL/TIOCSSERIAL (Mono's path
 *    for rates such as 14400 or 28800) it returns 0 and puts the rate into the pty's
 *    termios (BOTHER), so the other end sees the line speed as for any other rate.
 *  - tcsetattr on a pty slave: the pty drops PARENB, which glibc reports as EINVAL; the
 *    shim keeps "parity on" in CMSPAR (a bit the pty keeps) and returns success. The
 *    device stand-in reads the line settings of its peer from there (see
 *    stubs/ModbusSlave/LineCheck.vb): CMSPAR = parity on, PARODD = odd.
 * Build: gcc -shared -fPIC -o ptyshim.so ptyshim.c -ldl
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <string.h>
#include <termios.h>
#include <sys/ioctl.h>
#include <sys/stat.h>
#include <sys/sysmacros.h>
#include <linux/serial.h>

/* struct termios2 of the kernel (asm/termbits.h clashes with termios.h) */
struct ktermios2 {
    tcflag_t c_iflag, c_oflag, c_cflag, c_lflag;
    cc_t c_line;
    cc_t c_cc[19];
    speed_t c_ispeed, c_ospeed;
};
#define K_TCGETS2 _IOR('T', 0x2A, struct ktermios2)
#define K_TCSETS2 _IOW('T', 0x2B, struct ktermios2)
#define K_BOTHER 0010000
#define FAKE_BAUD_BASE 921600

static int (*real_ioctl)(int, unsigned long, void *);

int ioctl(int fd, unsigned long req, ...)
{
    va_list ap;
    void *arg;
    int r, e;

    va_start(ap, req);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    r = real_ioctl(fd, req, arg);
    if (r != -1 || errno != ENOTTY)
        return r;
    e = errno;
    switch (req) {
    case TIOCMGET:
        *(int *)arg = TIOCM_DSR | TIOCM_CTS | TIOCM_CD;
        return 0;
    case TIOCMSET:
    case TIOCMBIS:
    case TIOCMBIC:
        return 0;
    case TIOCGSERIAL: {
        struct serial_struct *s = arg;
        memset(s, 0, sizeof *s);
        s->type = PORT_16550A;
        s->baud_base = FAKE_BAUD_BASE;
        return 0;
    }
    case TIOCSSERIAL: {
        struct serial_struct *s = arg;
        struct ktermios2 t;
        if ((s->flags & ASYNC_SPD_MASK) == ASYNC_SPD_CUST && s->custom_divisor > 0
            && real_ioctl(fd, K_TCGETS2, &t) == 0) {
            t.c_cflag = (t.c_cflag & ~CBAUD) | K_BOTHER;
            t.c_ispeed = t.c_ospeed = s->baud_base / s->custom_divisor;
            real_ioctl(fd, K_TCSETS2, &t);
        }
        return 0;
    }
    }
    errno = e;
    return r;
}

static int is_pty_slave(int fd)
{
    struct stat st;
    return fstat(fd, &st) == 0 && S_ISCHR(st.st_mode)
        && major(st.st_rdev) >= 136 && major(st.st_rdev) <= 143;
}

int tcsetattr(int fd, int act, const struct termios *t)
{
    static int (*real)(int, int, const struct termios *);
    struct termios t2;
    int r;

    if (!real)
        real = (int (*)(int, int, const struct termios *))dlsym(RTLD_NEXT, "tcsetattr");
    if (!is_pty_slave(fd))
        return real(fd, act, t);
    t2 = *t;
    if (t2.c_cflag & PARENB)
        t2.c_cflag |= CMSPAR;
    else
        t2.c_cflag &= ~(CMSPAR | PARODD);
    r = real(fd, act, &t2);
    if (r == -1 && errno == EINVAL && (t->c_cflag & PARENB))
        r = 0; /* applied; only PARENB was dropped by the pty */
    return r;
}
