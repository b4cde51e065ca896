/* Stand-in for the serial driver calls a pseudo-terminal lacks: preloaded (LD_PRELOAD) under Mono,
 * it answers TIOCGSERIAL, TIOCSSERIAL, TIOCMBIS, TIOCMBIC and TIOCMGET with success where the real
 * ioctl fails with ENOTTY, so that SerialPort.Open works on the DassDevice stand-in's terminal.
 * On such a terminal it also leaves undone the flush of output (DiscardOutBuffer): bytes written
 * there already wait at DassDevice, where a real port's flush could no longer reach them. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <string.h>
#include <sys/ioctl.h>
#include <termios.h>
#include <linux/serial.h>

static int (*real_ioctl)(int, unsigned long, ...);

int ioctl(int fd, unsigned long request, ...)
{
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

int tcflush(int fd, int queue)
{
    static int (*real_tcflush)(int, int);
    struct serial_struct serial;
    if (!real_tcflush)
        real_tcflush = (int (*)(int, int))dlsym(RTLD_NEXT, "tcflush");
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    if (queue == TCOFLUSH && real_ioctl(fd, TIOCGSERIAL, &serial) == -1 && errno == ENOTTY)
        return 0;
    return real_tcflush(fd, queue);
}
