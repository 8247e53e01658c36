/*
 * Stand-in for the Windows CE device library coredll.dll, which does not exist here.
 * It exports the three calls that AirCards makes, with the signatures of its Declare and
 * DllImport lines: KernelIoControl (IOCTL_HAL_GET_DEVICEID only), GetDeviceUniqueID and
 * PlaySound. The device identity is this machine's: /etc/machine-id and the host name.
 * Mono maps coredll.dll to this library through the dllmap in AirCards.dll.config and
 * AirCardsUI.exe.config.
 */
#include <errno.h>
#include <stdint.h>
#include <stdio.h>
#include <string.h>
#include <unistd.h>

#define IOCTL_HAL_GET_DEVICEID 0x01010054
#define ERROR_NOT_SUPPORTED 50
#define ERROR_INSUFFICIENT_BUFFER 122
#define DEVICE_ID_HEADER 20

/* Preset ID: the machine id; platform ID: the host name. */
static size_t read_preset_id(char *buf, size_t size)
{
    const char *files[] = { "/etc/machine-id", "/var/lib/dbus/machine-id" };
    for (size_t i = 0; i < sizeof files / sizeof files[0]; i++) {
        FILE *f = fopen(files[i], "r");
        if (f == NULL)
            continue;
        size_t n = fread(buf, 1, size, f);
        fclose(f);
        while (n > 0 && (buf[n - 1] == '\n' || buf[n - 1] == '\r'))
            n--;
        if (n > 0)
            return n;
    }
    return 0;
}

static size_t read_platform_id(char *buf, size_t size)
{
    if (gethostname(buf, size) != 0)
        return 0;
    buf[size - 1] = '\0';
    return strlen(buf);
}

static void put_u32(uint8_t *p, uint32_t v)
{
    memcpy(p, &v, sizeof v);
}

int KernelIoControl(int32_t code, void *in_buf, int32_t in_size, uint8_t *out_buf,
                    int32_t out_size, int32_t *bytes_returned)
{
    char preset[256], platform[256];
    (void)in_buf;
    (void)in_size;
    if (code != IOCTL_HAL_GET_DEVICEID) {
        errno = ERROR_NOT_SUPPORTED;
        return 0;
    }
    size_t preset_len = read_preset_id(preset, sizeof preset);
    size_t platform_len = read_platform_id(platform, sizeof platform);
    uint32_t needed = (uint32_t)(DEVICE_ID_HEADER + preset_len + platform_len);
    if (out_buf == NULL || out_size < (int32_t)needed) {
        if (out_buf != NULL && out_size >= 4)
            put_u32(out_buf, needed);
        errno = ERROR_INSUFFICIENT_BUFFER;
        return 0;
    }
    put_u32(out_buf, needed);
    put_u32(out_buf + 4, DEVICE_ID_HEADER);
    put_u32(out_buf + 8, (uint32_t)preset_len);
    put_u32(out_buf + 12, (uint32_t)(DEVICE_ID_HEADER + preset_len));
    put_u32(out_buf + 16, (uint32_t)platform_len);
    memcpy(out_buf + DEVICE_ID_HEADER, preset, preset_len);
    memcpy(out_buf + DEVICE_ID_HEADER + preset_len, platform, platform_len);
    if (bytes_returned != NULL)
        *bytes_returned = (int32_t)needed;
    return 1;
}

/* Mixes the device identity with the application data into the output bytes (FNV-1a). */
int GetDeviceUniqueID(const uint8_t *app_data, int32_t app_data_size, int32_t version,
                      uint8_t *output, int32_t *output_size)
{
    char identity[512];
    (void)version;
    if (output == NULL || output_size == NULL || *output_size <= 0)
        return (int)0x80070057; /* E_INVALIDARG */
    size_t n = read_preset_id(identity, sizeof identity / 2);
    n += read_platform_id(identity + n, sizeof identity - n);
    uint64_t h = 1469598103934665603ULL;
    for (int32_t i = 0; i < *output_size; i++) {
        for (size_t j = 0; j < n; j++)
            h = (h ^ (uint8_t)identity[j]) * 1099511628211ULL;
        for (int32_t j = 0; j < app_data_size; j++)
            h = (h ^ app_data[j]) * 1099511628211ULL;
        h = (h ^ (uint64_t)i) * 1099511628211ULL;
        output[i] = (uint8_t)(h >> 56);
    }
    return 0;
}

/* No sound device is driven: the call reports the file it was asked to play. */
int PlaySound(const char *sound, void *module, int32_t flags)
{
    (void)module;
    fprintf(stderr, "PlaySound: %s (flags 0x%x)\n", sound != NULL ? sound : "(null)", (unsigned)flags);
    return 1;
}
