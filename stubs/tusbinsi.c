/* Stand-in for the TUSB-INS16I unit and its Windows DLL, TUSBINSI.DLL; not the vendor's code.
   The unit with ID n (0 to 9, A to F) is plugged in while the folder $TUSBINSI_DIR holds a file
   named n, whose text is its 16 inputs in hex, such as 00A5. The inputs are sampled at each
   call, not every detection period. A return value of 0 is success. */
#include <stdio.h>
#include <stdlib.h>

static struct { int open, edge, last, seen; } unit[16];

static int is_open(short id)
{
	return id >= 0 && id <= 15 && unit[id].open;
}

/* Reads the unit's inputs into *dat and notes each channel that changed towards its edge
   (bit set: rising, to 1; bit clear: falling, to 0). */
static int sample(short id, int *dat)
{
	char path[4096];
	const char *dir = getenv("TUSBINSI_DIR");
	FILE *f;
	int ok;

	if (!dir)
		return 0;
	snprintf(path, sizeof path, "%s/%X", dir, id);
	f = fopen(path, "r");
	if (!f)
		return 0;
	ok = fscanf(f, "%x", dat) == 1;
	fclose(f);
	if (ok) {
		*dat &= 0xFFFF;
		unit[id].seen |= (*dat ^ unit[id].last) & ~(*dat ^ unit[id].edge) & 0xFFFF;
		unit[id].last = *dat;
	}
	return ok;
}

short Tusbins16i_Device_Open(short id)
{
	int dat;

	if (id < 0 || id > 15 || unit[id].open || !sample(id, &dat))
		return 1;
	unit[id].open = 1;
	unit[id].edge = 0;
	unit[id].seen = 0;
	return 0;
}

void Tusbins16i_Device_Close(short id)
{
	if (is_open(id))
		unit[id].open = 0;
}

short Tusbins16i_Read(short id, int *dat)
{
	return is_open(id) && sample(id, dat) ? 0 : 1;
}

short Tusbins16i_EdgeSet(short id, int dat, unsigned char time)
{
	int now;

	if (!is_open(id) || !sample(id, &now))
		return 1;
	unit[id].edge = dat;
	unit[id].seen = 0;
	return 0;
}

short Tusbins16i_EdgeRead(short id, int *dat)
{
	if (!is_open(id) || !sample(id, dat))
		return 1;
	*dat = unit[id].seen;
	unit[id].seen = 0;
	return 0;
}
