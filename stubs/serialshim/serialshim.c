/* Stand-in for the modem lines of a real serial port (RS-232C DTR/RTS/CTS/DSR/CD).
 * There is no serial port here: ObbeVan's COM port is a pseudo-terminal made by socat and joined
 * to the controller stand-in. Mono's SerialPort sets DTR/RTS (TIOCMGET/TIOCMBIS/TIOCMBIC/TIOCMSET)
 * and the line settings (tcsetattr), which a pty refuses. Loaded with LD_PRELOAD, this library
 * keeps the line states of each descriptor (as the hardware would) and lets those calls succeed;
 * everything else goes to the C library.
 *   gcc -shared -fPIC -o libserialshim.so serialshim.c -ldl
 *   LD_PRELOAD=$PWD/libserialshim.so mono ObbeVan.exe                                        */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdarg.h>
#include <termios.h>
#include <sys/ioctl.h>

static int lines[1024];   /* modem line bits of each descriptor */

int ioctl(int fd, unsigned long req, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list ap;
    va_start(ap, req);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    int r = real_ioctl(fd, req, arg);
    if (r == 0 || fd < 0 || fd >= 1024)
        return r;
    int *v = (int *)arg;
    switch (req) {
    case TIOCMGET: *v = lines[fd] | TIOCM_CTS | TIOCM_DSR | TIOCM_CD; return 0;
    case TIOCMSET: lines[fd] = *v; return 0;
    case TIOCMBIS: lines[fd] |= *v; return 0;
    case TIOCMBIC: lines[fd] &= ~*v; return 0;
    }
    return r;
}

int tcsetattr(int fd, int act, const struct termios *t)
{
    static int (*real_tcsetattr)(int, int, const struct termios *);
    if (!real_tcsetattr)
        real_tcsetattr = (int (*)(int, int, const struct termios *))dlsym(RTLD_NEXT, "tcsetattr");
    real_tcsetattr(fd, act, t);
    return 0;
}
