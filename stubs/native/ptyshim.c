/* LD_PRELOAD shim for Mono's System.IO.Ports.SerialPort on a pseudo-terminal (the socat pty pair
 * that stands in for the scanner's serial cable). A pty has no modem lines, so the modem-line
 * ioctls fail with ENOTTY and SerialPort.Open throws. Where they fail so, this lets them succeed:
 * the lines set (RTS, DTR) are kept and read back, no other line is ever on. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

static int lines;

int ioctl(int fd, unsigned long request, ...)
{
	static int (*real)(int, unsigned long, void *);
	va_list ap;
	void *arg;
	int r;

	va_start(ap, request);
	arg = va_arg(ap, void *);
	va_end(ap);
	if (!real) real = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
	r = real(fd, request, arg);
	if (r == -1 && (errno == ENOTTY || errno == EINVAL)) {
		switch (request) {
		case TIOCMGET: *(int *)arg = lines; return 0;
		case TIOCMSET: lines = *(int *)arg & (TIOCM_RTS | TIOCM_DTR); return 0;
		case TIOCMBIS: lines |= *(int *)arg & (TIOCM_RTS | TIOCM_DTR); return 0;
		case TIOCMBIC: lines &= ~*(int *)arg; return 0;
		}
	}
	return r;
}
