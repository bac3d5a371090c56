/* Stand-in for FTDI's D2XX driver (FTD2XX.DLL) and the board behind it: one FT245 whose serial
 * number is FTD2XX_SERIAL (unset or empty: no device). Each FT_Write appends its bytes in hex as
 * one line to the file FTD2XX_LOG, and FT_Close a line "close". Built as libFTD2XX.DLL.so. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define FT_OK 0
#define FT_INVALID_HANDLE 1
#define FT_DEVICE_NOT_FOUND 2
#define FT_OPEN_BY_SERIAL_NUMBER 1

static int device_open;

static const char *serial(void)
{
    const char *s = getenv("FTD2XX_SERIAL");
    return s && *s ? s : NULL;
}

static int valid(void *handle)
{
    return handle == &device_open && device_open;
}

static void log_line(const unsigned char *bytes, unsigned int count, const char *text)
{
    const char *path = getenv("FTD2XX_LOG");
    FILE *f = path && *path ? fopen(path, "a") : NULL;
    if (!f)
        return;
    for (unsigned int i = 0; i < count; i++)
        fprintf(f, i ? " %02x" : "%02x", bytes[i]);
    fprintf(f, "%s\n", text);
    fclose(f);
}

static int open_device(void **handle)
{
    device_open = 1;
    *handle = &device_open;
    return FT_OK;
}

int FT_ListDevices(unsigned int *count, void *unused, unsigned int flags)
{
    *count = serial() ? 1 : 0;
    return FT_OK;
}

int FT_Open(int index, void **handle)
{
    return serial() && index == 0 ? open_device(handle) : FT_DEVICE_NOT_FOUND;
}

int FT_OpenEx(const char *arg, unsigned int flags, void **handle)
{
    if (serial() && flags == FT_OPEN_BY_SERIAL_NUMBER && strcmp(arg, serial()) == 0)
        return open_device(handle);
    return FT_DEVICE_NOT_FOUND;
}

int FT_SetBitMode(void *handle, unsigned char mask, unsigned char mode)
{
    return valid(handle) ? FT_OK : FT_INVALID_HANDLE;
}

int FT_SetBaudRate(void *handle, unsigned int baud)
{
    return valid(handle) ? FT_OK : FT_INVALID_HANDLE;
}

int FT_Write(void *handle, const unsigned char *buffer, unsigned int size, unsigned int *written)
{
    if (!valid(handle))
        return FT_INVALID_HANDLE;
    log_line(buffer, size, "");
    *written = size;
    return FT_OK;
}

int FT_Close(void *handle)
{
    if (!valid(handle))
        return FT_INVALID_HANDLE;
    device_open = 0;
    log_line(NULL, 0, "close");
    return FT_OK;
}
