/*
 * Stand-in for FTDI's D2XX library (ftd2xx) and for a PSR-B10T unit behind
 * the cable, for running and testing DalveLin without hardware. It is the
 * only part of the project that isn't Visual Basic.
 *
 * It has just the FT_* functions declared in src/AVRcommand_mod.vb, written
 * from those Declare statements, and one unit that answers the command
 * protocol described at the top of that module: a 1 KiB EEPROM kept in
 * memory (blank, 0xFF, when the program starts), CTS raised in the modem
 * status, software version 1.04. The unit answers at once, so a read that
 * finds fewer bytes than asked for returns straight away with what there is,
 * where the real driver would wait out the read timeout first.
 *
 * Environment, read each time the unit is asked:
 *   UNIT_DEVICE_CODE  device code the unit reports (default 534)
 *   UNIT_RPM          engine rpm the unit reports (default 0)
 *
 * Build: gcc -shared -fPIC -o stubs/ftd2xx/libftd2xx.so stubs/ftd2xx/ftd2xx.c
 * and put that folder on LD_LIBRARY_PATH.
 */
#include <stdint.h>
#include <stdlib.h>
#include <string.h>

#define FT_OK 0
#define FT_INVALID_HANDLE 1
#define FT_DEVICE_NOT_FOUND 2
#define FT_DEVICE_NOT_OPENED 3

#define MODEM_CTS 0x10
#define PURGE_RX 1
#define ACK 'K'
#define EEP_SIZE 1024
#define VERSION_MAJOR 1
#define VERSION_MINOR 4

static struct {
    int open;
    int ready;                      /* EEPROM set blank */
    unsigned char eep[EEP_SIZE];
    uint32_t address;
    unsigned char cmd[3];           /* command being received */
    uint32_t cmd_len;
    unsigned char rx[256];          /* answers waiting to be read */
    uint32_t rx_len;
} unit;

static int bad_handle(void *handle)
{
    return handle != (void *)&unit || !unit.open;
}

static uint32_t env_number(const char *name, uint32_t fallback)
{
    const char *s = getenv(name);
    return (s != NULL && *s != '\0') ? (uint32_t)strtoul(s, NULL, 10) : fallback;
}

static void answer(uint32_t b)
{
    if (unit.rx_len < sizeof unit.rx)
        unit.rx[unit.rx_len++] = (unsigned char)b;
}

/* One byte from the host; runs the command once all its arguments are in. */
static void unit_receive(unsigned char b)
{
    uint32_t v;

    unit.cmd[unit.cmd_len++] = b;
    switch (unit.cmd[0]) {
    case 'T':
    case 'X':
        answer(ACK);
        break;
    case 'I':
        v = env_number("UNIT_DEVICE_CODE", 534);
        answer(v & 0xFF);
        answer(v >> 8 & 0xFF);
        answer(VERSION_MAJOR);
        answer(VERSION_MINOR);
        break;
    case 'A':
        if (unit.cmd_len < 3)
            return;
        unit.address = (unit.cmd[1] | unit.cmd[2] << 8) % EEP_SIZE;
        answer(ACK);
        break;
    case 'W':
        if (unit.cmd_len < 2)
            return;
        unit.eep[unit.address] = unit.cmd[1];
        unit.address = (unit.address + 1) % EEP_SIZE;
        answer(ACK);
        break;
    case 'R':
        answer(unit.eep[unit.address]);
        unit.address = (unit.address + 1) % EEP_SIZE;
        break;
    case 'S':
        v = env_number("UNIT_RPM", 0);
        answer(v & 0xFF);
        answer(v >> 8 & 0xFF);
        break;
    default:
        break;  /* unknown, e.g. the 0 byte sent while CTS is low: no answer */
    }
    unit.cmd_len = 0;
}

uint32_t FT_Open(int32_t device, void **handle)
{
    if (device != 0)
        return FT_DEVICE_NOT_FOUND;
    if (unit.open)
        return FT_DEVICE_NOT_OPENED;
    if (!unit.ready) {
        memset(unit.eep, 0xFF, sizeof unit.eep);
        unit.ready = 1;
    }
    unit.open = 1;
    unit.cmd_len = 0;
    unit.rx_len = 0;
    *handle = &unit;
    return FT_OK;
}

uint32_t FT_Close(void *handle)
{
    if (bad_handle(handle))
        return FT_INVALID_HANDLE;
    unit.open = 0;
    return FT_OK;
}

uint32_t FT_SetBaudRate(void *handle, uint32_t baud_rate)
{
    (void)baud_rate;
    return bad_handle(handle) ? FT_INVALID_HANDLE : FT_OK;
}

uint32_t FT_SetTimeouts(void *handle, uint32_t read_ms, uint32_t write_ms)
{
    (void)read_ms;
    (void)write_ms;
    return bad_handle(handle) ? FT_INVALID_HANDLE : FT_OK;
}

uint32_t FT_Purge(void *handle, uint32_t mask)
{
    if (bad_handle(handle))
        return FT_INVALID_HANDLE;
    if (mask & PURGE_RX)
        unit.rx_len = 0;
    return FT_OK;  /* nothing ever waits to be sent */
}

uint32_t FT_GetStatus(void *handle, uint32_t *rx_bytes, uint32_t *tx_bytes,
                      uint32_t *event_status)
{
    if (bad_handle(handle))
        return FT_INVALID_HANDLE;
    *rx_bytes = unit.rx_len;
    *tx_bytes = 0;
    *event_status = 0;
    return FT_OK;
}

uint32_t FT_Write(void *handle, const void *buffer, uint32_t count,
                  uint32_t *written)
{
    const unsigned char *p = buffer;
    uint32_t i;

    if (bad_handle(handle))
        return FT_INVALID_HANDLE;
    for (i = 0; i < count; i++)
        unit_receive(p[i]);
    *written = count;
    return FT_OK;
}

uint32_t FT_Read(void *handle, void *buffer, uint32_t count, uint32_t *got)
{
    uint32_t n;

    if (bad_handle(handle))
        return FT_INVALID_HANDLE;
    n = count < unit.rx_len ? count : unit.rx_len;
    memcpy(buffer, unit.rx, n);
    memmove(unit.rx, unit.rx + n, unit.rx_len - n);
    unit.rx_len -= n;
    *got = n;
    return FT_OK;
}

uint32_t FT_SetRts(void *handle)
{
    return bad_handle(handle) ? FT_INVALID_HANDLE : FT_OK;  /* unit ignores RTS */
}

uint32_t FT_ClrRts(void *handle)
{
    return bad_handle(handle) ? FT_INVALID_HANDLE : FT_OK;
}

uint32_t FT_GetModemStatus(void *handle, uint32_t *status)
{
    if (bad_handle(handle))
        return FT_INVALID_HANDLE;
    *status = MODEM_CTS;
    return FT_OK;
}
