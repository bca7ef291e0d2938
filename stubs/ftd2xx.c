/* Stand-in for the FTDI D2XX driver (FTD2XX.DLL), which is not to be had here: it reports one
   adapter for each serial link COM<n> (such as a pseudo-terminal made by socat) in the working
   folder, with that n as its COM port. Only the calls FWU1768 makes. */
#include <dirent.h>
#include <stdint.h>
#include <stdio.h>

#define FT_OK 0
#define FT_INVALID_HANDLE 1
#define FT_DEVICE_NOT_FOUND 2
#define FT_LIST_BY_NUMBER_ONLY 0x80000000u
#define FT_OPEN_BY_SERIAL_NUMBER 1
#define MAXPORT 256

static unsigned char opened[MAXPORT];

/* Fills found with the port numbers of the COM<n> links in the working folder, in ascending order. */
static int ports(int *found)
{
    DIR *d = opendir(".");
    struct dirent *e;
    int n = 0, i, p;
    char rest;
    if (!d) return 0;
    while ((e = readdir(d)) != NULL && n < MAXPORT) {
        if (sscanf(e->d_name, "COM%d%c", &p, &rest) != 1 || p <= 0 || p >= MAXPORT) continue;
        for (i = n++; i > 0 && found[i - 1] > p; i--) found[i] = found[i - 1];
        found[i] = p;
    }
    closedir(d);
    return n;
}

/* With FT_LIST_BY_NUMBER_ONLY, arg1 points to the count; else arg1 is an index and the device's
   serial number or description is written into arg2. */
int FT_ListDevices(void *arg1, char *arg2, uint32_t flags)
{
    int found[MAXPORT], n = ports(found);
    uint32_t index = (uint32_t)(uintptr_t)arg1;
    if (flags & FT_LIST_BY_NUMBER_ONLY) {
        *(uint32_t *)arg1 = n;
        return FT_OK;
    }
    if (index >= (uint32_t)n) return FT_DEVICE_NOT_FOUND;
    if ((flags & 3) == FT_OPEN_BY_SERIAL_NUMBER) sprintf(arg2, "FTCOM%d", found[index]);
    else sprintf(arg2, "USB Serial Port COM%d", found[index]);
    return FT_OK;
}

/* The handle of an open device is its port number. */
int FT_Open(short index, int32_t *handle)
{
    int found[MAXPORT], n = ports(found);
    if (index < 0 || index >= n) return FT_DEVICE_NOT_FOUND;
    *handle = found[index];
    opened[*handle] = 1;
    return FT_OK;
}

int FT_GetComPortNumber(int32_t handle, int32_t *port)
{
    if (handle <= 0 || handle >= MAXPORT || !opened[handle]) return FT_INVALID_HANDLE;
    *port = handle;
    return FT_OK;
}

int FT_Close(int32_t handle)
{
    if (handle <= 0 || handle >= MAXPORT || !opened[handle]) return FT_INVALID_HANDLE;
    opened[handle] = 0;
    return FT_OK;
}
