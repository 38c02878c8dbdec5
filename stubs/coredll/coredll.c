/*
 * Stand-in for coredll.dll, the Windows CE system library, which exists only on the device.
 * It holds just the clipboard and memory calls that utils.SystemClipboard makes, keeping the
 * clipboard in this process: SetClipboardData keeps the block handed in under its format,
 * GetClipboardData and IsClipboardFormatAvailable answer from what is kept, and EmptyClipboard
 * frees it all. Built as libcoredll.so, which Mono loads for "coredll.dll".
 */
#include <stdlib.h>

#define LMEM_ZEROINIT 0x0040
#define SLOTS 32

static struct { unsigned int format; void *data; } kept[SLOTS];

int OpenClipboard(void *owner) { return 1; }

int CloseClipboard(void) { return 1; }

int EmptyClipboard(void)
{
	for (int i = 0; i < SLOTS; i++) {
		free(kept[i].data);
		kept[i].data = NULL;
	}
	return 1;
}

static int find(unsigned int format)
{
	for (int i = 0; i < SLOTS; i++)
		if (kept[i].data && kept[i].format == format)
			return i;
	return -1;
}

int IsClipboardFormatAvailable(unsigned int format) { return find(format) >= 0; }

void *GetClipboardData(unsigned int format)
{
	int i = find(format);
	return i < 0 ? NULL : kept[i].data;
}

void *SetClipboardData(unsigned int format, void *data)
{
	int i = find(format);
	if (i >= 0) {
		if (kept[i].data != data)
			free(kept[i].data);
	} else {
		for (i = 0; i < SLOTS && kept[i].data; i++)
			;
		if (i == SLOTS)
			return NULL;
	}
	kept[i].format = format;
	kept[i].data = data;
	return data;
}

void *LocalAlloc(unsigned int flags, unsigned int bytes)
{
	return (flags & LMEM_ZEROINIT) ? calloc(1, bytes) : malloc(bytes);
}
