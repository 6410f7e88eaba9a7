/*
 * Stand-in for the Windows API functions that the programs P/Invoke (user32.dll, gdi32.dll,
 * kernel32.dll, winspool.drv, shell32.dll), for running them under Mono on a machine without
 * Windows. stubs/env builds it into libwin32.so and points the DLL names at it.
 * Device contexts: the screen (96 dpi) and a printer at 300 dpi whose paper size and margins
 * are those of the default media of the CUPS queue of that name (A4 without margins if none).
 * INI files: real reading and writing. Printers: read from the CUPS queue of that name.
 */
#include <ctype.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <cups/cups.h>

#define LOGPIXELSX 88
#define LOGPIXELSY 90
#define PHYSICALWIDTH 110
#define PHYSICALHEIGHT 111
#define PHYSICALOFFSETX 112
#define PHYSICALOFFSETY 113

/* ---- device contexts ---- */

typedef struct { int printer; char name[256]; } dc_t;
static dc_t screen_dc = { 0 };

void *GetDC(void *hwnd) { return &screen_dc; }
int ReleaseDC(void *hwnd, void *hdc) { return 1; }

void *CreateDC(const char *driver, const char *device, const char *output, void *init)
{
	dc_t *dc = calloc(1, sizeof(dc_t));
	dc->printer = 1;
	if (device) strncpy(dc->name, device, sizeof(dc->name) - 1);
	return dc;
}

/* The default media of the DC's CUPS printer, in hundredths of a millimetre. */
static cups_size_t printer_media(dc_t *dc)
{
	cups_size_t size = { "", 21000, 29700, 0, 0, 0, 0 };
	cups_dest_t *dest = cupsGetNamedDest(CUPS_HTTP_DEFAULT, dc->name[0] ? dc->name : NULL, NULL);
	if (dest) {
		cups_dinfo_t *info = cupsCopyDestInfo(CUPS_HTTP_DEFAULT, dest);
		if (info) {
			cupsGetDestMediaDefault(CUPS_HTTP_DEFAULT, dest, info, 0, &size);
			cupsFreeDestInfo(info);
		}
		cupsFreeDests(1, dest);
	}
	return size;
}

int DeleteDC(void *hdc)
{
	if (hdc != &screen_dc) free(hdc);
	return 1;
}

int GetDeviceCaps(void *hdc, int index)
{
	dc_t *dc = hdc;
	cups_size_t size;
	if (dc == NULL || !dc->printer)
		return (index == LOGPIXELSX || index == LOGPIXELSY) ? 96 : 0;
	if (index == LOGPIXELSX || index == LOGPIXELSY) return 300;
	size = printer_media(dc);
	switch (index) {    /* hundredths of a millimetre to dots at 300 dpi */
	case PHYSICALWIDTH: return size.width * 300 / 2540;
	case PHYSICALHEIGHT: return size.length * 300 / 2540;
	case PHYSICALOFFSETX: return size.left * 300 / 2540;
	case PHYSICALOFFSETY: return size.top * 300 / 2540;
	}
	return 0;
}

/* ---- INI files ---- */

static FILE *open_ini(const char *file, const char *mode)
{
	char path[4096];
	size_t i;
	for (i = 0; file[i] && i < sizeof(path) - 1; i++)
		path[i] = file[i] == '\\' ? '/' : file[i];
	path[i] = 0;
	return fopen(path, mode);
}

static char *trim(char *s)
{
	char *e;
	while (isspace((unsigned char)*s)) s++;
	e = s + strlen(s);
	while (e > s && isspace((unsigned char)e[-1])) *--e = 0;
	return s;
}

/* Is the line "[section]"? */
static int is_section(char *line, const char *section)
{
	char *s = trim(line), *e = strchr(s, ']');
	if (*s != '[' || e == NULL) return 0;
	*e = 0;
	return section == NULL || strcasecmp(trim(s + 1), section) == 0;
}

/* Is the line "key=value"? Then *value points at the value. */
static int is_key(char *line, const char *key, char **value)
{
	char *eq = strchr(line, '=');
	if (eq == NULL) return 0;
	*eq = 0;
	if (strcasecmp(trim(line), key) != 0) return 0;
	*value = trim(eq + 1);
	return 1;
}

int GetPrivateProfileString(const char *section, const char *key, const char *def,
	char *buffer, int size, const char *file)
{
	char line[4096], *value = NULL;
	const char *result = def ? def : "";
	int in_section = 0, n;
	FILE *f = open_ini(file, "r");
	if (f) {
		while (fgets(line, sizeof(line), f)) {
			char copy[4096];
			strcpy(copy, line);
			if (is_section(copy, NULL)) { strcpy(copy, line); in_section = is_section(copy, section); }
			else if (in_section && is_key(line, key, &value)) { result = value; break; }
		}
		fclose(f);
	}
	if (size <= 0) return 0;
	n = (int)strlen(result);
	if (n > size - 1) n = size - 1;
	memmove(buffer, result, n);
	buffer[n] = 0;
	return n;
}

int WritePrivateProfileString(const char *section, const char *key, const char *value, const char *file)
{
	char line[4096], *out = NULL, *v;
	size_t len = 0;
	int in_section = 0, done = 0, found_section = 0;
	FILE *f = open_ini(file, "r"), *mem = open_memstream(&out, &len);
	if (f) {
		while (fgets(line, sizeof(line), f)) {
			char copy[4096];
			strcpy(copy, line);
			if (is_section(copy, NULL)) {
				if (in_section && !done) { fprintf(mem, "%s=%s\n", key, value); done = 1; }
				strcpy(copy, line);
				in_section = is_section(copy, section);
				found_section |= in_section;
			} else if (in_section && !done) {
				strcpy(copy, line);
				if (is_key(copy, key, &v)) { fprintf(mem, "%s=%s\n", key, value); done = 1; continue; }
			}
			fputs(line, mem);
		}
		fclose(f);
	}
	if (!done) {
		if (!found_section) fprintf(mem, "[%s]\n", section);
		fprintf(mem, "%s=%s\n", key, value);
	}
	fclose(mem);
	f = open_ini(file, "w");
	if (f) { fwrite(out, 1, len, f); fclose(f); }
	free(out);
	return f != NULL;
}

/* ---- printers ---- */

typedef struct { char name[256]; } printer_t;

int OpenPrinter(const char *name, void **handle, void *defaults)
{
	cups_dest_t *dests;
	int n = cupsGetDests(&dests), found = name && cupsGetDest(name, NULL, n, dests) != NULL;
	cupsFreeDests(n, dests);
	*handle = NULL;
	if (!found) return 0;
	printer_t *p = calloc(1, sizeof(printer_t));
	strncpy(p->name, name, sizeof(p->name) - 1);
	*handle = p;
	return 1;
}

int ClosePrinter(void *handle)
{
	free(handle);
	return 1;
}

/* PRINTER_INFO_2: 13 pointers, then 8 DWORDs; the strings follow in the same buffer. */
int GetPrinter(void *handle, int level, unsigned char *buffer, int size, int *needed)
{
	printer_t *p = handle;
	cups_dest_t *dests, *d;
	const char *fields[7] = { 0 };   /* server, printer, share, port, driver, comment, location */
	int n, i, total, state, status;
	size_t head = 13 * sizeof(void *) + 8 * 4, pos;

	if (p == NULL || level != 2) return 0;
	n = cupsGetDests(&dests);
	d = cupsGetDest(p->name, NULL, n, dests);
	if (d == NULL) { cupsFreeDests(n, dests); return 0; }
	fields[1] = d->name;
	fields[3] = cupsGetOption("device-uri", d->num_options, d->options);
	fields[4] = cupsGetOption("printer-make-and-model", d->num_options, d->options);
	fields[5] = cupsGetOption("printer-info", d->num_options, d->options);
	fields[6] = cupsGetOption("printer-location", d->num_options, d->options);
	state = atoi(cupsGetOption("printer-state", d->num_options, d->options) ?: "3");
	status = state == 5 ? 0x1 /* paused */ : state == 4 ? 0x400 /* printing */ : 0;

	total = (int)head;
	for (i = 0; i < 7; i++) if (fields[i]) total += (int)strlen(fields[i]) + 1;
	*needed = total;
	if (buffer == NULL || size < total) { cupsFreeDests(n, dests); return 0; }

	memset(buffer, 0, head);
	pos = head;
	for (i = 0; i < 7; i++) {
		if (!fields[i]) continue;
		char *s = (char *)buffer + pos;
		strcpy(s, fields[i]);
		memcpy(buffer + i * sizeof(void *), &s, sizeof(void *));
		pos += strlen(fields[i]) + 1;
	}
	memcpy(buffer + 13 * sizeof(void *) + 5 * 4, &status, 4);
	cupsFreeDests(n, dests);
	return 1;
}

/* ---- shell ---- */

/* The printer's property sheet is the Windows shell's; there is none here. */
int SHInvokePrinterCommand(void *hwnd, unsigned int action, const char *printer, const char *param, int modal)
{
	return 1;
}

/* No shell icons here: the callers fall back to their own. */
uintptr_t SHGetFileInfo(const char *path, unsigned int attributes, void *info, unsigned int size, unsigned int flags)
{
	return 0;
}
