/*
 * Native helper for the stand-in serial lines, loaded into Mono with LD_PRELOAD; not part of the
 * program. The program's COM ports are ptys from socat, and Mono's SerialPort expects a real
 * serial device:
 * - Open sets the RTS line (TIOCMGET/TIOCMSET), which a pty refuses: a failed modem-line ioctl on
 *   a terminal is answered as done.
 * - ReadExisting polls with no timeout before reading what is pending, so with nothing pending it
 *   would block for ever: such a poll on a terminal (other than the standard streams) with nothing
 *   to read answers "readable", and the read of zero bytes returns at once.
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <poll.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <unistd.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list ap;
    va_start(ap, request);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    int result = real_ioctl(fd, request, arg);
    if (result == -1 && isatty(fd) &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET)
            *(int *)arg = 0;
        errno = 0;
        return 0;
    }
    return result;
}

int poll(struct pollfd *fds, nfds_t nfds, int timeout)
{
    static int (*real_poll)(struct pollfd *, nfds_t, int);
    if (!real_poll)
        real_poll = (int (*)(struct pollfd *, nfds_t, int))dlsym(RTLD_NEXT, "poll");
    if (timeout < 0 && nfds == 1 && fds[0].fd > 2 && (fds[0].events & POLLIN) && isatty(fds[0].fd)) {
        int pending = 0;
        if (ioctl(fds[0].fd, FIONREAD, &pending) == 0 && pending == 0) {
            fds[0].revents = POLLIN;
            return 1;
        }
    }
    return real_poll(fds, nfds, timeout);
}
