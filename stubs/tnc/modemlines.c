/* Stand-in for a serial TNC's modem lines. The TNC's stand-in is a pseudo-terminal (see start),
 * and a pseudo-terminal has no modem lines: Mono's SerialPort.Open sets DTR and RTS with ioctl
 * calls that a pty refuses ("Inappropriate ioctl"). Preloaded (LD_PRELOAD), this library answers
 * those calls (TIOCMBIS, TIOCMBIC, TIOCMSET, TIOCMGET) for a pty, keeping the line states, and
 * passes every other call on unchanged. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <string.h>
#include <sys/ioctl.h>
#include <unistd.h>

static int lines = TIOCM_DTR | TIOCM_RTS;

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real)(int, unsigned long, ...);
    va_list args;
    void *arg;
    char *name;
    int result;

    va_start(args, request);
    arg = va_arg(args, void *);
    va_end(args);
    if (!real)
        real = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    result = real(fd, request, arg);
    if (result == 0 || errno != ENOTTY)
        return result;
    if (request != TIOCMBIS && request != TIOCMBIC && request != TIOCMSET && request != TIOCMGET)
        return result;
    name = ttyname(fd);
    if (name == NULL || strncmp(name, "/dev/pts/", 9) != 0)
        return result;
    if (request == TIOCMBIS)
        lines |= *(int *)arg;
    else if (request == TIOCMBIC)
        lines &= ~*(int *)arg;
    else if (request == TIOCMSET)
        lines = *(int *)arg;
    else
        *(int *)arg = lines | TIOCM_CTS | TIOCM_DSR | TIOCM_CD;
    return 0;
}
