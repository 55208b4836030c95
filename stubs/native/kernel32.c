/* Stand-in for kernel32.dll on Linux (mapped by Mono's dllmap in src/app.config).
 * Only what the program calls: the INI file calls GetPrivateProfileStringA and
 * WritePrivateProfileStringA (modIniFile.vb), and RtlMoveMemory (modUtility.vb, modRecord.vb).
 * INI rules as Windows keeps them: section and key names match without regard to case, spaces
 * around names and values are dropped, a value in matching quotes loses them, a NULL key deletes
 * the section, a NULL value deletes the key, the file is made when missing, lines end in CRLF.
 * Backslashes in the file name are read as '/'. */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

#define MAXLINES 20000

static char *lines[MAXLINES];
static int nlines;

/* Copies s into a new string without leading and trailing blanks. */
static char *trimdup(const char *s, size_t n)
{
	char *r;
	while (n > 0 && isspace((unsigned char)*s)) { s++; n--; }
	while (n > 0 && isspace((unsigned char)s[n - 1])) n--;
	r = malloc(n + 1);
	memcpy(r, s, n);
	r[n] = 0;
	return r;
}

static void unload(void)
{
	while (nlines > 0) free(lines[--nlines]);
}

static FILE *openfile(const char *name, const char *mode)
{
	char path[4096];
	char *p;
	snprintf(path, sizeof path, "%s", name);
	for (p = path; *p; p++) if (*p == '\\') *p = '/';
	return fopen(path, mode);
}

/* Reads the file into lines[], without line ends. Returns 0 when it cannot be read. */
static int load(const char *name)
{
	char buf[4096];
	FILE *f = openfile(name, "rb");
	unload();
	if (!f) return 0;
	while (nlines < MAXLINES && fgets(buf, sizeof buf, f)) {
		size_t n = strcspn(buf, "\r\n");
		buf[n] = 0;
		lines[nlines++] = strdup(buf);
	}
	fclose(f);
	return 1;
}

static int save(const char *name)
{
	int i;
	FILE *f = openfile(name, "wb");
	if (!f) return 0;
	for (i = 0; i < nlines; i++) fprintf(f, "%s\r\n", lines[i]);
	return fclose(f) == 0;
}

/* The section name of a "[name]" line, or NULL when the line is no section header. */
static char *header(const char *line)
{
	const char *s = line, *e;
	while (isspace((unsigned char)*s)) s++;
	if (*s != '[' || !(e = strchr(s, ']'))) return NULL;
	return trimdup(s + 1, e - s - 1);
}

/* The line index of the section's header, or -1. */
static int findsection(const char *section)
{
	int i;
	for (i = 0; i < nlines; i++) {
		char *h = header(lines[i]);
		int same = h && strcasecmp(h, section) == 0;
		free(h);
		if (same) return i;
	}
	return -1;
}

/* The line index after the last line of the section that starts at line sec. */
static int sectionend(int sec)
{
	int i;
	for (i = sec + 1; i < nlines; i++) {
		char *h = header(lines[i]);
		free(h);
		if (h) break;
	}
	return i;
}

/* The line index of the key within the section that starts at line sec, or -1. */
static int findkey(int sec, const char *key)
{
	int i, end = sectionend(sec);
	for (i = sec + 1; i < end; i++) {
		char *eq = strchr(lines[i], '=');
		char *k;
		int same;
		if (!eq) continue;
		k = trimdup(lines[i], eq - lines[i]);
		same = strcasecmp(k, key) == 0;
		free(k);
		if (same) return i;
	}
	return -1;
}

static void removelines(int from, int to)
{
	int i;
	for (i = from; i < to; i++) free(lines[i]);
	memmove(lines + from, lines + to, (nlines - to) * sizeof *lines);
	nlines -= to - from;
}

static void insertline(int at, char *line)
{
	if (nlines >= MAXLINES) { free(line); return; }
	memmove(lines + at + 1, lines + at, (nlines - at) * sizeof *lines);
	lines[at] = line;
	nlines++;
}

static char *keyline(const char *key, const char *value)
{
	char *r = malloc(strlen(key) + strlen(value) + 2);
	sprintf(r, "%s=%s", key, value);
	return r;
}

unsigned int GetPrivateProfileStringA(const char *section, const char *key, const char *deflt,
	char *ret, unsigned int size, const char *file)
{
	char *value = NULL;
	size_t n;
	int sec, k;

	if (!ret || size == 0) return 0;
	if (section && key && load(file) && (sec = findsection(section)) >= 0 && (k = findkey(sec, key)) >= 0) {
		char *eq = strchr(lines[k], '=') + 1;
		value = trimdup(eq, strlen(eq));
		n = strlen(value);
		if (n >= 2 && (value[0] == '"' || value[0] == '\'') && value[n - 1] == value[0]) {
			memmove(value, value + 1, n - 2);
			value[n - 2] = 0;
		}
	}
	unload();
	if (!value) value = trimdup(deflt ? deflt : "", deflt ? strlen(deflt) : 0);
	n = strlen(value);
	if (n > size - 1) n = size - 1;
	memcpy(ret, value, n);
	ret[n] = 0;
	free(value);
	return (unsigned int)n;
}

int WritePrivateProfileStringA(const char *section, const char *key, const char *value, const char *file)
{
	int sec, k, ok;
	char *name, *h;

	if (!section) return 0;
	if (!load(file) && (!key || !value)) return 1; /* nothing to delete in a missing file */
	sec = findsection(section);
	if (!key) {
		if (sec >= 0) removelines(sec, sectionend(sec));
	} else {
		name = trimdup(key, strlen(key));
		k = sec >= 0 ? findkey(sec, name) : -1;
		if (!value) {
			if (k >= 0) removelines(k, k + 1);
		} else {
			h = trimdup(value, strlen(value));
			if (k >= 0) {
				free(lines[k]);
				lines[k] = keyline(name, h);
			} else if (sec >= 0) {
				k = sectionend(sec);
				while (k > sec + 1 && lines[k - 1][strspn(lines[k - 1], " \t")] == 0) k--;
				insertline(k, keyline(name, h));
			} else {
				char *hd = malloc(strlen(section) + 3);
				sprintf(hd, "[%s]", section);
				insertline(nlines, hd);
				insertline(nlines, keyline(name, h));
			}
			free(h);
		}
		free(name);
	}
	ok = save(file);
	unload();
	return ok;
}

/* The memory copy the Declares use to move bytes between strings, structures and buffers. */
void RtlMoveMemory(void *dest, const void *src, unsigned int count)
{
	memmove(dest, src, count);
}
