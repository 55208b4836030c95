/* Stand-in for winmm.dll on Linux (mapped by Mono's dllmap in src/app.config): a sound card with
 * one wave-in and one wave-out device and no mixer, for the calls modRecord.vb makes.
 * mciSendCommandA keeps one in-memory wave buffer per open alias ("Record", "Playback"): RECORD
 * runs a clock and STOP adds silence for the time that passed, PLAY runs a clock between its
 * from/to (nothing is heard), SAVE writes a RIFF WAVE file. Times are milliseconds.
 * The parameter structures are laid out as Mono marshals modRecord.vb's structures on 64-bit:
 * Integer fields are 32-bit, String fields are pointers on 8-byte boundaries. */
#include <pthread.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <time.h>

#define MMSYSERR_BADDEVICEID 2
#define MMSYSERR_INVALHANDLE 5
#define MMSYSERR_NODRIVER 6

#define MCIERR_INVALID_DEVICE_ID 257
#define MCIERR_UNRECOGNIZED_COMMAND 261
#define MCIERR_INVALID_DEVICE_NAME 263
#define MCIERR_OUT_OF_MEMORY 264
#define MCIERR_MISSING_PARAMETER 273
#define MCIERR_UNSUPPORTED_FUNCTION 274
#define MCIERR_FILE_NOT_FOUND 275
#define MCIERR_OUTOFRANGE 282
#define MCIERR_FILE_NOT_SAVED 286
#define MCIERR_DUPLICATE_ALIAS 289
#define MCIERR_BAD_TIME_FORMAT 293
#define MCIERR_INVALID_FILE 304

#define MCI_OPEN 0x803
#define MCI_CLOSE 0x804
#define MCI_PLAY 0x806
#define MCI_SEEK 0x807
#define MCI_STOP 0x808
#define MCI_SET 0x80D
#define MCI_RECORD 0x80F
#define MCI_SAVE 0x813
#define MCI_STATUS 0x814
#define MCI_DELETE 0x856

#define MCI_WAIT 0x2
#define MCI_FROM 0x4
#define MCI_TO 0x8
#define MCI_OPEN_ELEMENT 0x200
#define MCI_OPEN_ALIAS 0x400
#define MCI_OPEN_TYPE 0x2000
#define MCI_SEEK_TO_START 0x100
#define MCI_SEEK_TO_END 0x200
#define MCI_SAVE_FILE 0x100
#define MCI_STATUS_ITEM 0x100
#define MCI_STATUS_LENGTH 1
#define MCI_STATUS_POSITION 2
#define MCI_STATUS_MODE 4
#define MCI_MODE_STOP 0x20D
#define MCI_MODE_PLAY 0x20E
#define MCI_MODE_RECORD 0x20F
#define MCI_SET_TIME_FORMAT 0x400
#define MCI_FORMAT_MILLISECONDS 0
#define MCI_WAVE_SET_FORMATTAG 0x10000
#define MCI_WAVE_SET_CHANNELS 0x20000
#define MCI_WAVE_SET_SAMPLESPERSEC 0x40000
#define MCI_WAVE_SET_AVGBYTESPERSEC 0x80000
#define MCI_WAVE_SET_BLOCKALIGN 0x100000
#define MCI_WAVE_SET_BITSPERSAMPLE 0x200000
#define MCI_WAVE_INPUT 0x400000
#define MCI_WAVE_OUTPUT 0x800000

/* modRecord.vb's structures as marshalled */
typedef struct { int dwCallback, wDeviceID; const char *lpstrDeviceType, *lpstrElementName, *lpstrAlias; int dwBufferSeconds; } OPEN_PARMS;
typedef struct { int dwCallback, dwTimeFormat, dwAudio, wInput, wOutput; short wFormatTag, r2, nChannels, r3;
	int nSamplesPerSec, nAvgBytesPerSec; short nBlockAlign, r4, wBitsPerSample, r5; } WAVE_SET_PARMS;
typedef struct { int dwCallback, dwReturn, dwItem; short dwTrack; } STATUS_PARMS;
typedef struct { int dwCallback, dwFrom, dwTo; } FROMTO_PARMS; /* MCI_PLAY_PARMS, MCI_WAVE_DELETE_PARMS */
typedef struct { int dwCallback, dwTo; } SEEK_PARMS;
typedef struct { int dwCallback; const char *lpFileName; } SAVE_PARMS;
typedef struct { short wMid, wPid; int vDriverVersion; char szPname[32]; int dwFormats; short wChannels; } WAVEINCAPS;
typedef struct { short wMid, wPid; int vDriverVersion; char szPname[32]; int dwFormats; short wChannels; int dwSupport; } WAVEOUTCAPS;

typedef struct {
	char alias[64];                   /* "" = slot free */
	unsigned char *data;
	long len, pos;                    /* bytes */
	short tag, channels, align, bits;
	int rate, avg;
	int mode;                         /* MCI_MODE_STOP, _PLAY or _RECORD */
	double started;                   /* clock (ms) when RECORD or PLAY began */
	long playto;                      /* byte where PLAY stops */
} DEVICE;

#define NDEV 8
static DEVICE dev[NDEV];              /* device ID = index + 1 */
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;

static double now(void)
{
	struct timespec t;
	clock_gettime(CLOCK_MONOTONIC, &t);
	return t.tv_sec * 1000.0 + t.tv_nsec / 1e6;
}

static long tobytes(DEVICE *d, long ms)
{
	long b = (long)((long long)ms * d->avg / 1000);
	return b - b % (d->align > 0 ? d->align : 1);
}

static int toms(DEVICE *d, long bytes)
{
	return (int)((long long)bytes * 1000 / d->avg);
}

static FILE *openfile(const char *name, const char *mode)
{
	char path[4096];
	char *p;
	snprintf(path, sizeof path, "%s", name);
	for (p = path; *p; p++) if (*p == '\\') *p = '/';
	return fopen(path, mode);
}

static unsigned int get32(const unsigned char *p) { return p[0] | p[1] << 8 | p[2] << 16 | (unsigned int)p[3] << 24; }
static void put32(unsigned char *p, unsigned int v) { p[0] = v; p[1] = v >> 8; p[2] = v >> 16; p[3] = v >> 24; }
static void put16(unsigned char *p, unsigned int v) { p[0] = v; p[1] = v >> 8; }

/* Reads the format and the samples of a RIFF WAVE file into d. */
static int readwave(DEVICE *d, const char *name)
{
	unsigned char h[12], *fmt = NULL;
	long size;
	FILE *f = openfile(name, "rb");
	int err = MCIERR_INVALID_FILE;

	if (!f) return MCIERR_FILE_NOT_FOUND;
	if (fread(h, 1, 12, f) == 12 && !memcmp(h, "RIFF", 4) && !memcmp(h + 8, "WAVE", 4)) {
		while (fread(h, 1, 8, f) == 8) {
			size = get32(h + 4);
			if (!memcmp(h, "fmt ", 4) && size >= 16 && !fmt) {
				fmt = malloc(size);
				if (fread(fmt, 1, size, f) != (size_t)size) break;
				d->tag = fmt[0] | fmt[1] << 8;
				d->channels = fmt[2] | fmt[3] << 8;
				d->rate = get32(fmt + 4);
				d->avg = get32(fmt + 8);
				d->align = fmt[12] | fmt[13] << 8;
				d->bits = fmt[14] | fmt[15] << 8;
			} else if (!memcmp(h, "data", 4) && fmt && d->avg > 0) {
				d->data = malloc(size > 0 ? size : 1);
				d->len = fread(d->data, 1, size, f);
				err = 0;
				break;
			} else if (fseek(f, size + (size & 1), SEEK_CUR)) {
				break;
			}
			if (size & 1) fseek(f, 1, SEEK_CUR);
		}
	}
	free(fmt);
	fclose(f);
	return err;
}

static int writewave(DEVICE *d, const char *name)
{
	unsigned char h[44];
	FILE *f = openfile(name, "wb");
	int ok;

	if (!f) return MCIERR_FILE_NOT_SAVED;
	memcpy(h, "RIFF", 4);
	put32(h + 4, 36 + d->len + (d->len & 1));
	memcpy(h + 8, "WAVEfmt ", 8);
	put32(h + 16, 16);
	put16(h + 20, d->tag);
	put16(h + 22, d->channels);
	put32(h + 24, d->rate);
	put32(h + 28, d->avg);
	put16(h + 32, d->align);
	put16(h + 34, d->bits);
	memcpy(h + 36, "data", 4);
	put32(h + 40, d->len);
	ok = fwrite(h, 1, 44, f) == 44 && fwrite(d->data, 1, d->len, f) == (size_t)d->len;
	if (d->len & 1) ok = ok && fputc(0, f) == 0;
	return fclose(f) == 0 && ok ? 0 : MCIERR_FILE_NOT_SAVED;
}

/* Ends a recording (silence for the time it ran, put in at the position) or a playback. */
static int stop(DEVICE *d)
{
	if (d->mode == MCI_MODE_RECORD) {
		long n = tobytes(d, (long)(now() - d->started));
		unsigned char *p = realloc(d->data, d->len + n + 1);
		if (!p) return MCIERR_OUT_OF_MEMORY;
		d->data = p;
		memmove(p + d->pos + n, p + d->pos, d->len - d->pos);
		memset(p + d->pos, d->bits == 8 ? 0x80 : 0, n);
		d->len += n;
		d->pos += n;
	} else if (d->mode == MCI_MODE_PLAY) {
		d->pos = d->pos + tobytes(d, (long)(now() - d->started));
		if (d->pos > d->playto) d->pos = d->playto;
	}
	d->mode = MCI_MODE_STOP;
	return 0;
}

/* A playback that has reached its end stops by itself. */
static void update(DEVICE *d)
{
	if (d->mode == MCI_MODE_PLAY && d->pos + tobytes(d, (long)(now() - d->started)) >= d->playto) stop(d);
}

static int position(DEVICE *d)
{
	if (d->mode == MCI_MODE_PLAY) return toms(d, d->pos + tobytes(d, (long)(now() - d->started)));
	if (d->mode == MCI_MODE_RECORD) return toms(d, d->pos) + (int)(now() - d->started);
	return toms(d, d->pos);
}

static int openalias(OPEN_PARMS *p, unsigned int flags)
{
	int i, err;
	DEVICE *d = NULL;

	if (!(flags & MCI_OPEN_ELEMENT) || !p->lpstrElementName) return MCIERR_MISSING_PARAMETER;
	if ((flags & MCI_OPEN_TYPE) && (!p->lpstrDeviceType || strcasecmp(p->lpstrDeviceType, "waveaudio")))
		return MCIERR_INVALID_DEVICE_NAME;
	if ((flags & MCI_OPEN_ALIAS) && !p->lpstrAlias) return MCIERR_MISSING_PARAMETER;
	for (i = 0; i < NDEV; i++) {
		if ((flags & MCI_OPEN_ALIAS) && !strcasecmp(dev[i].alias, p->lpstrAlias)) return MCIERR_DUPLICATE_ALIAS;
		if (!d && !dev[i].alias[0]) d = &dev[i];
	}
	if (!d) return MCIERR_OUT_OF_MEMORY;
	memset(d, 0, sizeof *d);
	if (p->lpstrElementName[0]) {
		if ((err = readwave(d, p->lpstrElementName))) {
			free(d->data);
			d->data = NULL;
			return err;
		}
	} else { /* a new waveform: 11025 Hz, 8-bit mono PCM until SET says otherwise */
		d->tag = 1, d->channels = 1, d->rate = 11025, d->avg = 11025, d->align = 1, d->bits = 8;
	}
	snprintf(d->alias, sizeof d->alias, "%s", (flags & MCI_OPEN_ALIAS) ? p->lpstrAlias : p->lpstrElementName);
	if (!d->alias[0]) snprintf(d->alias, sizeof d->alias, "new%d", (int)(d - dev));
	d->mode = MCI_MODE_STOP;
	p->wDeviceID = (int)(d - dev) + 1;
	return 0;
}

static int set(DEVICE *d, WAVE_SET_PARMS *p, unsigned int flags)
{
	if ((flags & MCI_SET_TIME_FORMAT) && p->dwTimeFormat != MCI_FORMAT_MILLISECONDS) return MCIERR_BAD_TIME_FORMAT;
	if ((flags & MCI_WAVE_INPUT) && p->wInput != 0) return MCIERR_OUTOFRANGE;
	if ((flags & MCI_WAVE_OUTPUT) && p->wOutput != 0) return MCIERR_OUTOFRANGE;
	if (flags & MCI_WAVE_SET_FORMATTAG) d->tag = p->wFormatTag;
	if (flags & MCI_WAVE_SET_CHANNELS) d->channels = p->nChannels;
	if (flags & MCI_WAVE_SET_SAMPLESPERSEC) d->rate = p->nSamplesPerSec;
	if (flags & MCI_WAVE_SET_AVGBYTESPERSEC) d->avg = p->nAvgBytesPerSec;
	if (flags & MCI_WAVE_SET_BLOCKALIGN) d->align = p->nBlockAlign;
	if (flags & MCI_WAVE_SET_BITSPERSAMPLE) d->bits = p->wBitsPerSample;
	if (d->avg <= 0) d->avg = 1;
	return 0;
}

/* Only the flags select which parameter structure is read: the code passes 0 where none is needed. */
static int command(DEVICE *d, unsigned int msg, unsigned int flags, void *parm)
{
	FROMTO_PARMS *ft = parm;
	long from, to;

	update(d);
	switch (msg) {
	case MCI_CLOSE:
		free(d->data);
		memset(d, 0, sizeof *d);
		return 0;
	case MCI_SET:
		return set(d, parm, flags);
	case MCI_RECORD:
		stop(d);
		d->mode = MCI_MODE_RECORD;
		d->started = now();
		return 0;
	case MCI_STOP:
		return stop(d);
	case MCI_PLAY:
		stop(d);
		from = (flags & MCI_FROM) ? tobytes(d, ft->dwFrom) : d->pos;
		to = (flags & MCI_TO) ? tobytes(d, ft->dwTo) : d->len;
		if (from < 0 || from > d->len || to > d->len || to < from) return MCIERR_OUTOFRANGE;
		d->pos = from;
		d->playto = to;
		d->mode = MCI_MODE_PLAY;
		d->started = now();
		if (flags & MCI_WAIT) {
			struct timespec t = { (to - from) / d->avg, (long)((to - from) % d->avg * 1e9 / d->avg) };
			nanosleep(&t, NULL);
			update(d);
		}
		return 0;
	case MCI_SEEK:
		stop(d);
		if (flags & MCI_SEEK_TO_START) d->pos = 0;
		else if (flags & MCI_SEEK_TO_END) d->pos = d->len;
		else if (flags & MCI_TO) {
			to = tobytes(d, ((SEEK_PARMS *)parm)->dwTo);
			if (to < 0 || to > d->len) return MCIERR_OUTOFRANGE;
			d->pos = to;
		} else return MCIERR_MISSING_PARAMETER;
		return 0;
	case MCI_STATUS: {
		STATUS_PARMS *s = parm;
		if (!(flags & MCI_STATUS_ITEM)) return MCIERR_MISSING_PARAMETER;
		if (s->dwItem == MCI_STATUS_LENGTH) s->dwReturn = toms(d, d->len);
		else if (s->dwItem == MCI_STATUS_POSITION) s->dwReturn = position(d);
		else if (s->dwItem == MCI_STATUS_MODE) s->dwReturn = d->mode;
		else return MCIERR_UNSUPPORTED_FUNCTION;
		return 0;
	}
	case MCI_DELETE:
		stop(d);
		from = (flags & MCI_FROM) ? tobytes(d, ft->dwFrom) : d->pos;
		to = (flags & MCI_TO) ? tobytes(d, ft->dwTo) : d->len;
		if (from < 0 || from > d->len || to > d->len || to < from) return MCIERR_OUTOFRANGE;
		memmove(d->data + from, d->data + to, d->len - to);
		d->len -= to - from;
		if (d->pos > to) d->pos -= to - from;
		else if (d->pos > from) d->pos = from;
		return 0;
	case MCI_SAVE:
		if (!(flags & MCI_SAVE_FILE) || !((SAVE_PARMS *)parm)->lpFileName) return MCIERR_MISSING_PARAMETER;
		stop(d);
		return writewave(d, ((SAVE_PARMS *)parm)->lpFileName);
	}
	return MCIERR_UNRECOGNIZED_COMMAND;
}

unsigned int mciSendCommandA(unsigned int id, unsigned int msg, unsigned int flags, void *parm)
{
	int err;
	pthread_mutex_lock(&lock);
	if (msg == MCI_OPEN) err = openalias(parm, flags);
	else if (id < 1 || id > NDEV || !dev[id - 1].alias[0]) err = MCIERR_INVALID_DEVICE_ID;
	else err = command(&dev[id - 1], msg, flags, parm);
	pthread_mutex_unlock(&lock);
	return err;
}

int mciGetErrorStringA(unsigned int err, char *buf, unsigned int size)
{
	static const struct { unsigned int err; const char *text; } texts[] = {
		{ MCIERR_INVALID_DEVICE_ID, "The device ID is not that of an open device." },
		{ MCIERR_UNRECOGNIZED_COMMAND, "The stand-in sound card does not know this command." },
		{ MCIERR_INVALID_DEVICE_NAME, "The device type is not waveaudio." },
		{ MCIERR_OUT_OF_MEMORY, "No memory or no free device is left." },
		{ MCIERR_MISSING_PARAMETER, "A parameter the command needs is missing." },
		{ MCIERR_UNSUPPORTED_FUNCTION, "The stand-in sound card cannot do this." },
		{ MCIERR_FILE_NOT_FOUND, "The file cannot be found." },
		{ MCIERR_OUTOFRANGE, "The value is out of range." },
		{ MCIERR_FILE_NOT_SAVED, "The file cannot be written." },
		{ MCIERR_DUPLICATE_ALIAS, "The alias is already open." },
		{ MCIERR_BAD_TIME_FORMAT, "Only the millisecond time format is known." },
		{ MCIERR_INVALID_FILE, "The file is no RIFF WAVE file." },
	};
	unsigned int i;
	if (!buf || size == 0) return 0;
	buf[0] = 0;
	for (i = 0; i < sizeof texts / sizeof *texts; i++) {
		if (texts[i].err == err) {
			snprintf(buf, size, "%s", texts[i].text);
			return 1;
		}
	}
	return 0;
}

unsigned int waveInGetNumDevs(void) { return 1; }
unsigned int waveOutGetNumDevs(void) { return 1; }

unsigned int waveInGetDevCapsA(unsigned int id, WAVEINCAPS *caps, unsigned int size)
{
	if (id != 0) return MMSYSERR_BADDEVICEID;
	memset(caps, 0, sizeof *caps);
	caps->vDriverVersion = 0x100;
	snprintf(caps->szPname, sizeof caps->szPname, "Stand-in Wave In");
	caps->dwFormats = 0xFFF; /* every PCM rate, 8 and 16 bits, mono and stereo */
	caps->wChannels = 2;
	return 0;
}

unsigned int waveOutGetDevCapsA(unsigned int id, WAVEOUTCAPS *caps, unsigned int size)
{
	if (id != 0) return MMSYSERR_BADDEVICEID;
	memset(caps, 0, sizeof *caps);
	caps->vDriverVersion = 0x100;
	snprintf(caps->szPname, sizeof caps->szPname, "Stand-in Wave Out");
	caps->dwFormats = 0xFFF;
	caps->wChannels = 2;
	return 0;
}

/* No mixer: opening one fails, so the code leaves its volume control off. */
unsigned int mixerOpen(int *hmx, unsigned int id, void *callback, void *instance, unsigned int flags) { return MMSYSERR_NODRIVER; }
unsigned int mixerClose(int hmx) { return MMSYSERR_INVALHANDLE; }
unsigned int mixerGetLineInfoA(int hmx, void *line, unsigned int flags) { return MMSYSERR_INVALHANDLE; }
unsigned int mixerGetLineControlsA(int hmx, void *controls, unsigned int flags) { return MMSYSERR_INVALHANDLE; }
unsigned int mixerGetControlDetailsA(int hmx, void *details, unsigned int flags) { return MMSYSERR_INVALHANDLE; }
unsigned int mixerSetControlDetails(int hmx, void *details, unsigned int flags) { return MMSYSERR_INVALHANDLE; }
