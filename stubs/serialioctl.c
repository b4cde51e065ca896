/* Stand-in for the serial driver calls a pseudo-terminal lacks: preloaded (LD_PRELOAD) under Mono,
 * it answers TIOCGSERIAL, TIOCSSERIAL, TIOCMBIS, TIOCMBIC and TIOCMGET with success where the real
 * ioctl fails with ENOTTY, so that SerialPort.Open works on the DassDevice stand-in's terminal. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <string.h>
#include <sys/ioctl.h>
#include <linux/serial.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list args;
    va_start(args, request);
    void *arg = va_arg(args, void *);
    va_end(args);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    int result = real_ioctl(fd, request, arg);
    if (result == -1 && errno == ENOTTY) {
        switch (request) {
        case TIOCGSERIAL:
            memset(arg, 0, sizeof(struct serial_struct));
            return 0;
        case TIOCMGET:
            *(int *)arg = 0;
            return 0;
        case TIOCSSERIAL:
        case TIOCMBIS:
        case TIOCMBIC:
            return 0;
        }
    }
    return result;
}
