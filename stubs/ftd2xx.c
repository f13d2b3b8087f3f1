/* Stand-in for the FTDI D2XX driver (FTD2XX.DLL) with a TZA500 current amplifier behind it.
 * Built as FTD2XX.DLL beside TZA500.exe. Only the calls MOD_Communication makes are here.
 *
 * The device is present while the file named by the environment variable TZA500_READINGS can
 * be read; each "$E" answers with its next line (e.g. I123.4nA, I2.50uA, DETERR), starting
 * again at the top after the last line. If TZA500_COMMANDS names a file, every command written
 * to the device is appended to it, one a line. Replies end in LF CR, as the device's do. */
#include <pthread.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define FT_OK 0
#define FT_INVALID_HANDLE 1
#define FT_DEVICE_NOT_FOUND 2
#define QUEUE_SIZE 65536

static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static int is_open;
static char queue[QUEUE_SIZE];
static int queued;
static int gain, bandwidth, inverting, next_line, wavelength_digits;

static void reply(const char *text)
{
    int length = (int)strlen(text);
    if (queued + length + 2 > QUEUE_SIZE) return;
    memcpy(queue + queued, text, length);
    queued += length;
    queue[queued++] = '\n';
    queue[queued++] = '\r';
}

static const char *readings_path(void)
{
    const char *path = getenv("TZA500_READINGS");
    return path ? path : "";
}

/* Answers "$E" with the next line of the readings file as it stands now. */
static void reply_reading(void)
{
    char line[256];
    int count = 0;
    FILE *readings = fopen(readings_path(), "r");
    if (!readings) return;
    while (fgets(line, sizeof line, readings)) count++;
    if (count > 0) {
        if (next_line >= count) next_line = 0; /* past the last line: again from the top */
        rewind(readings);
        for (int index = 0; index <= next_line; index++) fgets(line, sizeof line, readings);
        line[strcspn(line, "\r\n")] = 0;
        reply(line);
        next_line++;
    }
    fclose(readings);
}

static void command(const char *text)
{
    char answer[32];
    const char *log_path = getenv("TZA500_COMMANDS");
    FILE *log = log_path ? fopen(log_path, "a") : 0;
    if (log) {
        fprintf(log, "%s\n", text);
        fclose(log);
    }
    if (wavelength_digits > 0) { /* the four digits that follow "L" */
        if (--wavelength_digits == 0) reply("LOK1.000");
        return;
    }
    if (!strcmp(text, "$E")) reply_reading();
    else if (!strcmp(text, "V?")) { sprintf(answer, "V%d", gain); reply(answer); }
    else if (text[0] == 'V' && text[1] >= '1' && text[1] <= '6' && !text[2]) {
        gain = text[1] - '0';
        sprintf(answer, "V%dOK", gain);
        reply(answer);
    }
    else if (!strcmp(text, "B?")) { sprintf(answer, "B%d", bandwidth); reply(answer); }
    else if (text[0] == 'B' && text[1] >= '1' && text[1] <= '4' && !text[2]) {
        bandwidth = text[1] - '0';
        sprintf(answer, "B%dOK", bandwidth);
        reply(answer);
    }
    else if (!strcmp(text, "$U")) reply("G123456");
    else if (!strcmp(text, "$F")) reply(inverting ? "F1" : "F0");
    else if (!strcmp(text, "$C")) { inverting = 1; reply("COK"); }
    else if (!strcmp(text, "$N")) { inverting = 0; reply("NOK"); }
    else if (!strcmp(text, "$A")) reply("AOK");
    else if (!strcmp(text, "$R")) reply("ROK");
    else if (!strcmp(text, "$I")) {
        reply("TZA500-Rev.B");
        reply("Serial:10042");
        reply("DateofManufacturing:2014-06-30");
    }
    else if (!strcmp(text, "L")) wavelength_digits = 4;
}

int FT_OpenEx(const char *description, int flags, void **handle)
{
    FILE *readings = fopen(readings_path(), "r");
    if (!readings || !(flags & 2) || strcmp(description, "TZA500")) {
        if (readings) fclose(readings);
        return FT_DEVICE_NOT_FOUND;
    }
    fclose(readings);
    pthread_mutex_lock(&lock);
    is_open = 1; /* plugged in anew: the device starts from its power-on state */
    queued = next_line = wavelength_digits = inverting = 0;
    gain = bandwidth = 1;
    *handle = (void *)0x500;
    pthread_mutex_unlock(&lock);
    return FT_OK;
}

static int status(void)
{
    pthread_mutex_lock(&lock);
    int result = is_open ? FT_OK : FT_INVALID_HANDLE;
    pthread_mutex_unlock(&lock);
    return result;
}

int FT_SetBaudRate(void *handle, int baud) { return status(); }
int FT_SetDataCharacteristics(void *handle, char bits, char stop, char parity) { return status(); }
int FT_SetFlowControl(void *handle, int flow, char xon, char xoff) { return status(); }
int FT_SetTimeouts(void *handle, int read, int write) { return status(); }
int FT_SetChars(void *handle, char event, char event_on, char error, char error_on) { return status(); }
int FT_ResetDevice(void *handle) { return status(); }

int FT_Close(void *handle)
{
    pthread_mutex_lock(&lock);
    int result = is_open ? FT_OK : FT_INVALID_HANDLE;
    is_open = 0;
    pthread_mutex_unlock(&lock);
    return result;
}

int FT_Purge(void *handle, int mask)
{
    pthread_mutex_lock(&lock);
    int result = is_open ? FT_OK : FT_INVALID_HANDLE;
    if (is_open && (mask & 1)) queued = 0;
    pthread_mutex_unlock(&lock);
    return result;
}

int FT_Write(void *handle, const char *buffer, int size, int *written)
{
    char text[64];
    pthread_mutex_lock(&lock);
    int result = is_open ? FT_OK : FT_INVALID_HANDLE;
    *written = 0;
    if (is_open) {
        if (size >= (int)sizeof text) size = sizeof text - 1;
        memcpy(text, buffer, size);
        text[size] = 0;
        command(text);
        *written = size;
    }
    pthread_mutex_unlock(&lock);
    return result;
}

int FT_GetQueueStatus(void *handle, int *bytes)
{
    pthread_mutex_lock(&lock);
    int result = is_open ? FT_OK : FT_INVALID_HANDLE;
    *bytes = is_open ? queued : 0;
    pthread_mutex_unlock(&lock);
    return result;
}

int FT_Read(void *handle, char *buffer, int size, int *returned)
{
    pthread_mutex_lock(&lock);
    int result = is_open ? FT_OK : FT_INVALID_HANDLE;
    int count = is_open ? (size < queued ? size : queued) : 0;
    memcpy(buffer, queue, count);
    memmove(queue, queue + count, queued - count);
    queued -= count;
    *returned = count;
    pthread_mutex_unlock(&lock);
    return result;
}
