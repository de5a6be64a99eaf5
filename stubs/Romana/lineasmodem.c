/* Part of the scale stand-in (see romana.sh). A pseudo-terminal has no modem control lines, so
 * the ioctls that set or read DTR/RTS (TIOCMGET, TIOCMSET, TIOCMBIS, TIOCMBIC) fail on it with
 * ENOTTY, and Mono's SerialPort.Open, which always sets DTR and RTS, throws. Loaded with
 * LD_PRELOAD into the program, this answers those four ioctls as a serial port would when the
 * descriptor is a pseudo-terminal slave (the lines are remembered per process); every other call
 * goes to the C library unchanged. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <stdlib.h>
#include <string.h>
#include <sys/ioctl.h>
#include <sys/stat.h>
#include <sys/sysmacros.h>

static int lineas = TIOCM_DSR | TIOCM_CTS | TIOCM_CD;

static int es_pty(int fd)
{
    struct stat st;
    /* Unix98 pty slaves have major numbers 136-143. */
    return fstat(fd, &st) == 0 && S_ISCHR(st.st_mode) && major(st.st_rdev) >= 136 && major(st.st_rdev) <= 143;
}

int ioctl(int fd, unsigned long peticion, ...)
{
    static int (*real)(int, unsigned long, ...) = NULL;
    va_list ap;
    void *arg;
    int r;
    if (!real)
        real = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    va_start(ap, peticion);
    arg = va_arg(ap, void *);
    va_end(ap);
    r = real(fd, peticion, arg);
    if (r == -1 && (errno == ENOTTY || errno == EINVAL) && arg != NULL && es_pty(fd)) {
        int *valor = (int *)arg;
        switch (peticion) {
        case TIOCMGET: *valor = lineas; return 0;
        case TIOCMSET: lineas = *valor; return 0;
        case TIOCMBIS: lineas |= *valor; return 0;
        case TIOCMBIC: lineas &= ~*valor; return 0;
        }
    }
    return r;
}
