/*
 * Stand-in for TeldaLorHIDtoUART.dll, the driver of the USB HID-to-UART bridge that HID meters
 * sit behind. It gives the HidUart_* calls that SiliconLabHIDConnection makes, and behind the
 * bridge a simulated meter answering the library's command frames (see AbstractMeter.cs and
 * AbstractRecord.cs for the frame and record layout).
 *
 * The meter is the text file named by the environment variable TELDALOR_METER; without the
 * file no device is attached. Its form:
 *   line 1:  the model, e.g. TD4243; after a comma the clock last set: TD4243,2026/12/05 10:30
 *   then one reading a line, oldest first (record index 0 is the newest):
 *     2026/12/01,07:30,1,126,AC         glucose mg/dL, meal mark Gen, AC, PC or QC
 *     2026/12/01,08:00,2,128,84,70      blood pressure: systolic, diastolic, pulse
 *     2026/12/02,21:10,60,36.6,25.0     temperature (60 ear, 61 surface): object, ambient
 * The project number is the four characters after "TD" (or the first four). The meter keeps
 * one user. Clearing leaves only line 1; setting the clock rewrites line 1.
 * Build: stubs/hid/build.sh OUTDIR
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <stdint.h>

#define HID_UART_SUCCESS 0x00
#define HID_UART_DEVICE_NOT_FOUND 0x01
#define HID_UART_INVALID_HANDLE 0x02
#define HID_UART_READ_TIMED_OUT 0x12
#define HID_UART_DEVICE_IO_FAILED 0x14
#define BRIDGE_VID 0x10C4
#define BRIDGE_PID 0xEA80
#define MAX_LINES 4096

typedef struct { int opened; unsigned char rx[4096]; unsigned rxLen; } Device;
static Device dev;

typedef struct { char model[256], clock[256]; char *lines[MAX_LINES]; int count; } MeterFile;

static const char *meterPath(void) { const char *p = getenv("TELDALOR_METER"); return (p && *p) ? p : NULL; }

static int present(void)
{
    FILE *f = meterPath() ? fopen(meterPath(), "r") : NULL;
    if (f) fclose(f);
    return f != NULL;
}

static void freeFile(MeterFile *m) { for (int i = 0; i < m->count; i++) free(m->lines[i]); m->count = 0; }

static int loadFile(MeterFile *m)
{
    char buf[256];
    FILE *f = meterPath() ? fopen(meterPath(), "r") : NULL;
    memset(m, 0, sizeof *m);
    if (!f) return 0;
    if (fgets(buf, sizeof buf, f)) {
        buf[strcspn(buf, "\r\n")] = 0;
        char *comma = strchr(buf, ',');
        if (comma) { *comma = 0; snprintf(m->clock, sizeof m->clock, "%s", comma + 1); }
        snprintf(m->model, sizeof m->model, "%s", buf);
    }
    while (m->count < MAX_LINES && fgets(buf, sizeof buf, f)) {
        buf[strcspn(buf, "\r\n")] = 0;
        if (*buf) m->lines[m->count++] = strdup(buf);
    }
    fclose(f);
    return 1;
}

static int saveFile(MeterFile *m)
{
    FILE *f = fopen(meterPath(), "w");
    if (!f) return 0;
    fprintf(f, *m->clock ? "%s,%s\n" : "%s\n", m->model, m->clock);
    for (int i = 0; i < m->count; i++) fprintf(f, "%s\n", m->lines[i]);
    return fclose(f) == 0;
}

static unsigned projectNo(const char *model)
{
    char digits[5] = "0000";
    const char *p = strncmp(model, "TD", 2) == 0 ? model + 2 : model;
    memcpy(digits, p, strlen(p) < 4 ? strlen(p) : 4);
    return (unsigned)strtoul(digits, NULL, 16);
}

/* Date/time bytes: date word (day | month << 5 | (year - 2000) << 9), minute, hour. */
static void putDateTime(unsigned char *b, int y, int mo, int d, int h, int mi)
{
    unsigned date = (unsigned)(d | mo << 5 | (y - 2000) << 9);
    b[0] = date & 0xFF; b[1] = date >> 8; b[2] = (unsigned char)mi; b[3] = (unsigned char)h;
}

/* The 8 raw bytes of one reading line; 0 when the line is not a reading. */
static int encodeReading(const char *line, unsigned char *raw)
{
    int y, mo, d, h, mi, type, n = 0;
    char rest[128] = "", mark[8] = "";
    memset(raw, 0, 8);
    if (sscanf(line, "%d/%d/%d,%d:%d,%d,%127s", &y, &mo, &d, &h, &mi, &type, rest) != 7) return 0;
    putDateTime(raw, y, mo, d, h, mi);
    if (type == 1) {
        int v;
        if (sscanf(rest, "%d,%7s", &v, mark) < 1) return 0;
        const char *marks[] = { "Gen", "AC", "PC", "QC" };
        for (int i = 0; i < 4; i++) if (strcmp(mark, marks[i]) == 0) n = i;
        raw[3] |= n << 6; raw[4] = v & 0xFF; raw[5] = v >> 8;
    } else if (type == 2) {
        int sys, dia, pulse;
        if (sscanf(rest, "%d,%d,%d", &sys, &dia, &pulse) != 3) return 0;
        raw[2] |= 0x80; raw[4] = sys & 0xFF; raw[5] = dia; raw[6] = pulse; raw[7] = (sys >> 8) & 1;
    } else if (type == 60 || type == 61) {
        double obj, amb;
        if (sscanf(rest, "%lf,%lf", &obj, &amb) != 2) return 0;
        int o = (int)(obj * 10 + 0.5), a = (int)(amb * 10 + 0.5);
        raw[2] |= 0x40; raw[3] |= (type - 60) << 6;
        raw[4] = o & 0xFF; raw[5] = o >> 8; raw[6] = a & 0xFF; raw[7] = a >> 8;
    } else return 0;
    return 1;
}

/* The meter: answer one frame 0x51 cmd d0 d1 d2 d3 0xA3 [checksum] into dev.rx. */
static void meterAnswer(const unsigned char *tx, unsigned len)
{
    unsigned char r[8] = { 0x51, tx[1], 0, 0, 0, 0, 0xA5, 0 }, raw[8];
    int withSum = len >= 8, y, mo, d, h, mi;
    unsigned sum = 0;
    MeterFile m;
    if (len < 7 || tx[0] != 0x51 || tx[6] != 0xA3) return;
    for (int i = 0; i < 7; i++) sum += tx[i];
    if (withSum && (sum & 0xFF) != tx[7]) return;   /* a broken frame gets no answer */
    if (!loadFile(&m)) return;
    unsigned proj = projectNo(m.model), index = tx[2] | tx[3] << 8;
    switch (tx[1]) {
    case 0x22:
        r[2] = tx[2];
        if (tx[2] == 2) { r[4] = proj & 0xFF; r[5] = proj >> 8; }
        break;
    case 0x24:
        r[2] = proj & 0xFF; r[3] = proj >> 8; r[4] = 1;
        break;
    case 0x2B: {
        /* a TD4255 tells the index of its last record (0xFFFF when empty), not the amount */
        unsigned amount = proj == 0x4255 ? (unsigned)(m.count - 1) & 0xFFFF : (unsigned)m.count;
        r[2] = amount & 0xFF; r[3] = amount >> 8;
        break; }
    case 0x25: case 0x26:
        if (index < (unsigned)m.count && encodeReading(m.lines[m.count - 1 - index], raw))
            memcpy(r + 2, raw + (tx[1] == 0x25 ? 0 : 4), 4);
        break;
    case 0x33: {
        unsigned date = tx[2] | tx[3] << 8;
        snprintf(m.clock, sizeof m.clock, "%04u/%02u/%02u %02u:%02u", 2000 + (date >> 9), (date >> 5) & 0x0F, date & 0x1F, tx[5] & 0x1F, tx[4] & 0x3F);
        int saved = saveFile(&m);
        freeFile(&m);
        if (!saved || !loadFile(&m)) return;
        if (sscanf(m.clock, "%d/%d/%d %d:%d", &y, &mo, &d, &h, &mi) == 5) putDateTime(r + 2, y, mo, d, h, mi);
        break; }
    case 0x52:
        freeFile(&m);
        if (!saveFile(&m)) return;
        break;
    default:
        freeFile(&m);
        return;
    }
    freeFile(&m);
    sum = 0;
    for (int i = 0; i < 7; i++) sum += r[i];
    r[7] = sum & 0xFF;
    if (dev.rxLen + 8 <= sizeof dev.rx) { memcpy(dev.rx + dev.rxLen, r, withSum ? 8 : 7); dev.rxLen += withSum ? 8 : 7; }
}

int HidUart_GetNumDevices(uint32_t *numDevices, uint16_t vid, uint16_t pid)
{
    *numDevices = (vid == BRIDGE_VID && pid == BRIDGE_PID && present()) ? 1 : 0;
    return HID_UART_SUCCESS;
}

int HidUart_Open(void **device, uint32_t deviceNum, uint16_t vid, uint16_t pid)
{
    uint32_t n;
    HidUart_GetNumDevices(&n, vid, pid);
    if (deviceNum >= n) return HID_UART_DEVICE_NOT_FOUND;
    dev.opened = 1; dev.rxLen = 0;
    *device = &dev;
    return HID_UART_SUCCESS;
}

int HidUart_Close(void *device)
{
    if (device != &dev) return HID_UART_INVALID_HANDLE;
    dev.opened = 0;
    return HID_UART_SUCCESS;
}

int HidUart_IsOpened(void *device, int *opened)
{
    if (device != &dev) return HID_UART_INVALID_HANDLE;
    *opened = dev.opened && present();   /* an unplugged meter reads as closed */
    return HID_UART_SUCCESS;
}

static int ready(void *device)
{
    if (device != &dev || !dev.opened) return HID_UART_INVALID_HANDLE;
    return present() ? HID_UART_SUCCESS : HID_UART_DEVICE_IO_FAILED;
}

int HidUart_SetUartEnable(void *device, int enable) { (void)enable; return ready(device); }
int HidUart_SetTimeouts(void *device, uint32_t readTimeout, uint32_t writeTimeout) { (void)readTimeout; (void)writeTimeout; return ready(device); }
int HidUart_SetUartConfig(void *device, uint32_t baud, uint8_t dataBits, uint8_t parity, uint8_t stopBits, uint8_t flow)
{
    (void)baud; (void)dataBits; (void)parity; (void)stopBits; (void)flow;
    return ready(device);
}
int HidUart_Reset(void *device) { int s = ready(device); if (s == HID_UART_SUCCESS) dev.rxLen = 0; return s; }

int HidUart_FlushBuffers(void *device, int flushTransmit, int flushReceive)
{
    (void)flushTransmit;
    int s = ready(device);
    if (s == HID_UART_SUCCESS && flushReceive) dev.rxLen = 0;
    return s;
}

int HidUart_Write(void *device, const unsigned char *buffer, uint32_t numBytesToWrite, uint32_t *numBytesWritten)
{
    int s = ready(device);
    *numBytesWritten = 0;
    if (s != HID_UART_SUCCESS) return s;
    meterAnswer(buffer, numBytesToWrite);
    *numBytesWritten = numBytesToWrite;
    return HID_UART_SUCCESS;
}

/* Returns what the meter has sent, up to numBytesToRead; fewer bytes is a read time-out. */
int HidUart_Read(void *device, unsigned char *buffer, uint32_t numBytesToRead, uint32_t *numBytesRead)
{
    int s = ready(device);
    *numBytesRead = 0;
    if (s != HID_UART_SUCCESS) return s;
    unsigned n = dev.rxLen < numBytesToRead ? dev.rxLen : numBytesToRead;
    memcpy(buffer, dev.rx, n);
    memmove(dev.rx, dev.rx + n, dev.rxLen - n);
    dev.rxLen -= n;
    *numBytesRead = n;
    return n == numBytesToRead ? HID_UART_SUCCESS : HID_UART_READ_TIMED_OUT;
}
