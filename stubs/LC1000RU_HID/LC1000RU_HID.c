/*
 * Stand-in for LC1000RU_HID.dll, the modules' HID driver DLL for Windows, which can't be had here;
 * it is not the driver. Built to libLC1000RU_HID.so, which Mono loads for Lib "LC1000RU_HID.dll".
 * It stands in for one attached module and holds only the functions that the HID part's example calls,
 * with the signatures of their Declare lines in mdl_LC1000UDeclare.vb. What is written comes back,
 * as over a loop-back plug. Build: gcc -shared -fPIC -o libLC1000RU_HID.so LC1000RU_HID.c
 */
#include <stdint.h>
#include <string.h>

#define SLEEP_TIME_MAX 0x1FFF

static const char serial[] = "STANDIN-0001";
static int is_open;
static uint16_t sleep_time;
static uint8_t loop_back[4096];
static uint16_t loop_len;

/* Writes the serial numbers of the attached modules, each ended by a zero byte; returns their count. */
uint16_t LC1000U_GetAllDevice(uint8_t *device_list, uint16_t max_len)
{
    if (max_len < sizeof serial)
        return 0;
    memcpy(device_list, serial, sizeof serial);
    return 1;
}

uint16_t LC1000U_Open(uint8_t *device_serial)
{
    if (strcmp((const char *)device_serial, serial) != 0)
        return 1;
    is_open = 1;
    loop_len = 0;
    return 0;
}

void LC1000U_Close(void)
{
    is_open = 0;
}

/* Seven ASCII characters; returns 0, "unknown device". */
uint16_t LC1000U_GetIDN(uint8_t *idn)
{
    memcpy(idn, "STANDIN", 7);
    return 0;
}

/* Returns the version as a 16-bit number, major in the high byte, and writes major and minor. */
uint16_t LC1000U_GetVersion(uint8_t *version)
{
    version[0] = 1;
    version[1] = 0;
    return 0x0100;
}

uint16_t LC1000U_SetSleepTime(uint16_t time, uint16_t issave)
{
    if (!is_open || time > SLEEP_TIME_MAX)
        return 1;
    sleep_time = time;
    return 0;
}

uint16_t LC1000U_GetSleepTime(uint16_t *time)
{
    if (!is_open)
        return 1;
    *time = sleep_time;
    return 0;
}

uint16_t LC1000U_WriteDataToDevice(uint8_t *data, uint16_t offset, uint16_t length)
{
    if (!is_open || length > sizeof loop_back - loop_len)
        return 1;
    memcpy(loop_back + loop_len, data + offset, length);
    loop_len += length;
    return 0;
}

uint16_t LC1000U_GetBytesReceived(void)
{
    return loop_len;
}

/* Returns how many bytes were copied to data + offset. */
uint16_t LC1000U_ReceiveDataFromDevice(uint8_t *data, uint16_t offset, uint16_t max_length)
{
    uint16_t n = loop_len < max_length ? loop_len : max_length;
    memcpy(data + offset, loop_back, n);
    memmove(loop_back, loop_back + n, loop_len - n);
    loop_len -= n;
    return n;
}
