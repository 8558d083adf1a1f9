/* Stand-in for the Windows DLLs that the two Visual Basic programs call through Declare
 * (kernel32, user32, winmm). It is a plain replacement for a stand-in machine: the drives, the
 * memory and the display of this machine, and a sound card that makes no sound.
 * Mono sends the calls here through the <dllmap> entries in each program's .exe.config.
 *
 * Setting: WINAPI_CDROM names the folder that stands for the CD drive. When it is set, the drive
 * list is "C:/" (fixed) and "D:/" (CD-ROM), and "D:" in the current folder is made a link to it,
 * so that the program's own "D:/" + "SlideShowPhotos" reaches that folder. Unset: no CD drive. */
#define _GNU_SOURCE
#include <stdio.h>
#include <time.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <unistd.h>
#include <dlfcn.h>
#include <sys/stat.h>
#include <sys/sysinfo.h>

#define DRIVE_NO_ROOT_DIR 1
#define DRIVE_FIXED 3
#define DRIVE_CDROM 5

/* ---- kernel32 ---- */

static const char *cd_folder(void)
{
    const char *f = getenv("WINAPI_CDROM");
    return (f && *f) ? f : NULL;
}

/* Fills lpBuffer with "C:/\0D:/\0\0" and returns the length without the final NUL. */
int GetLogicalDriveStringsA(int nBufferLength, char *lpBuffer)
{
    const char *cd = cd_folder();
    const char *list = cd ? "C:/\0D:/\0" : "C:/\0";
    int len = cd ? 8 : 4;
    struct stat st;
    if (nBufferLength < len + 1)
        return len + 1;
    if (cd) {
        if (lstat("D:", &st) == 0 && S_ISLNK(st.st_mode))
            unlink("D:");
        if (symlink(cd, "D:") != 0 && lstat("D:", &st) != 0)
            return 0;
    }
    memcpy(lpBuffer, list, len);
    lpBuffer[len] = 0;
    return len;
}

int GetDriveTypeA(const char *root)
{
    if (root == NULL)
        return DRIVE_NO_ROOT_DIR;
    if (strncasecmp(root, "C:", 2) == 0)
        return DRIVE_FIXED;
    if (strncasecmp(root, "D:", 2) == 0 && cd_folder())
        return DRIVE_CDROM;
    return DRIVE_NO_ROOT_DIR;
}

/* MEMORYSTATUS as Windows lays it out: two 32-bit words, then six pointer-sized (SIZE_T) fields. */
typedef struct {
    unsigned int dwLength, dwMemoryLoad;
    size_t dwTotalPhys, dwAvailPhys, dwTotalPageFile, dwAvailPageFile, dwTotalVirtual, dwAvailVirtual;
} MEMORYSTATUS;

void GlobalMemoryStatus(MEMORYSTATUS *status)
{
    struct sysinfo si;
    sysinfo(&si);
    unsigned long long unit = si.mem_unit ? si.mem_unit : 1;
    unsigned long long total = si.totalram * unit, avail = (si.freeram + si.bufferram) * unit;
    status->dwLength = sizeof(MEMORYSTATUS);
    status->dwMemoryLoad = total ? (unsigned int)(100 - avail * 100 / total) : 0;
    status->dwTotalPhys = total;
    status->dwAvailPhys = avail;
    status->dwTotalPageFile = (si.totalram + si.totalswap) * unit;
    status->dwAvailPageFile = (si.freeram + si.freeswap) * unit;
    status->dwTotalVirtual = total;
    status->dwAvailVirtual = avail;
}

/* This file system has no short names: the short path is the long one. */
int GetShortPathNameA(const char *lpszLongPath, char *lpszShortPath, int cchBuffer)
{
    int len = (int)strlen(lpszLongPath);
    if (cchBuffer < len + 1)
        return len + 1;
    memcpy(lpszShortPath, lpszLongPath, len + 1);
    return len;
}

/* ---- user32: the display of this machine (the X server of DISPLAY) ---- */

/* Offsets of dmPelsWidth and dmPelsHeight in DEVMODEA. */
#define DM_PELSWIDTH_AT 108
#define DM_PELSHEIGHT_AT 112

int EnumDisplaySettingsA(const char *device, int mode, unsigned char *devmode)
{
    void *x11 = dlopen("libX11.so.6", RTLD_LAZY);
    if (!x11)
        return 0;
    void *(*open_display)(const char *) = (void *(*)(const char *))dlsym(x11, "XOpenDisplay");
    int (*default_screen)(void *) = (int (*)(void *))dlsym(x11, "XDefaultScreen");
    int (*width)(void *, int) = (int (*)(void *, int))dlsym(x11, "XDisplayWidth");
    int (*height)(void *, int) = (int (*)(void *, int))dlsym(x11, "XDisplayHeight");
    int (*close_display)(void *) = (int (*)(void *))dlsym(x11, "XCloseDisplay");
    void *display = open_display ? open_display(NULL) : NULL;
    if (!display)
        return 0;
    int screen = default_screen(display);
    int w = width(display, screen), h = height(display, screen);
    memcpy(devmode + DM_PELSWIDTH_AT, &w, 4);
    memcpy(devmode + DM_PELSHEIGHT_AT, &h, 4);
    close_display(display);
    return 1;
}

/* A mode change is accepted (DISP_CHANGE_SUCCESSFUL); the display itself stays as it is. */
int ChangeDisplaySettingsA(unsigned char *devmode, int flags)
{
    return 0;
}

/* ---- winmm: a sound card that makes no sound ----
 * MCI devices are kept by alias. A file device knows its length (a WAV's header, else the file
 * size at 128 kbit/s) and plays on a clock; positions and lengths are in milliseconds, whatever
 * time format was set. The "new" waveaudio device records silence (there is no microphone) for
 * as long as it records, and "save" writes it as a WAV file in the device's format. */


#define MCIERR_INVALID_DEVICE_NAME 263
#define MCIERR_FILE_NOT_FOUND 275
#define MCIERR_UNRECOGNIZED_COMMAND 261
#define MCIERR_MISSING_PARAMETER 273
#define MCIERR_DEVICE_OPEN 289
#define MAX_DEVICES 16

struct mci_device {
    char alias[64];
    int used, capture, playing, paused;
    long long length_ms, base_ms, started_at, to_ms;
    int bits, channels, rate, volume, speed;
};
static struct mci_device devices[MAX_DEVICES];

static long long now_ms(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return (long long)ts.tv_sec * 1000 + ts.tv_nsec / 1000000;
}

static struct mci_device *find_device(const char *alias)
{
    for (int i = 0; i < MAX_DEVICES; i++)
        if (devices[i].used && strcasecmp(devices[i].alias, alias) == 0)
            return &devices[i];
    return NULL;
}

/* Where a playing or recording device is now; a file that reaches its end (or "to") stops. */
static long long position_of(struct mci_device *d)
{
    long long pos = d->base_ms;
    if (d->playing && !d->paused)
        pos += (now_ms() - d->started_at) * d->speed / 1000;
    if (!d->capture) {
        long long end = d->to_ms >= 0 && d->to_ms < d->length_ms ? d->to_ms : d->length_ms;
        if (pos >= end) {
            pos = end;
            if (d->playing) {
                d->playing = 0;
                d->base_ms = pos;
            }
        }
    }
    return pos;
}

static void hold(struct mci_device *d)
{
    d->base_ms = position_of(d);
    d->started_at = now_ms();
}

static long long file_length_ms(const char *path)
{
    FILE *f = fopen(path, "rb");
    if (!f)
        return -1;
    unsigned char h[44];
    fseek(f, 0, SEEK_END);
    long size = ftell(f);
    fseek(f, 0, SEEK_SET);
    size_t n = fread(h, 1, sizeof h, f);
    fclose(f);
    if (n == 44 && memcmp(h, "RIFF", 4) == 0 && memcmp(h + 8, "WAVE", 4) == 0) {
        unsigned int byte_rate = h[28] | h[29] << 8 | h[30] << 16 | (unsigned)h[31] << 24;
        unsigned int data = h[40] | h[41] << 8 | h[42] << 16 | (unsigned)h[43] << 24;
        if (byte_rate > 0 && data <= (unsigned long)size)
            return (long long)data * 1000 / byte_rate;
    }
    return (long long)size * 1000 / 16000;
}

static void put_le(FILE *f, unsigned int v, int bytes)
{
    for (int i = 0; i < bytes; i++)
        fputc((v >> (8 * i)) & 0xFF, f);
}

static int save_wav(struct mci_device *d, const char *path)
{
    FILE *f = fopen(path, "wb");
    if (!f)
        return MCIERR_FILE_NOT_FOUND;
    unsigned int block = d->channels * d->bits / 8, byte_rate = d->rate * block;
    unsigned int data = (unsigned int)(position_of(d) * d->rate / 1000) * block;
    fwrite("RIFF", 1, 4, f); put_le(f, 36 + data, 4); fwrite("WAVEfmt ", 1, 8, f);
    put_le(f, 16, 4); put_le(f, 1, 2); put_le(f, d->channels, 2); put_le(f, d->rate, 4);
    put_le(f, byte_rate, 4); put_le(f, block, 2); put_le(f, d->bits, 2);
    fwrite("data", 1, 4, f); put_le(f, data, 4);
    int silence = d->bits == 8 ? 128 : 0;
    for (unsigned int i = 0; i < data; i++)
        fputc(silence, f);
    fclose(f);
    return 0;
}

/* Copies a Windows path (quotes off, "\" to "/") into out. */
static void local_path(const char *from, size_t len, char *out, size_t size)
{
    while (len > 0 && (*from == '"' || *from == ' ')) { from++; len--; }
    while (len > 0 && (from[len - 1] == '"' || from[len - 1] == ' ')) len--;
    if (len >= size) len = size - 1;
    for (size_t i = 0; i < len; i++)
        out[i] = from[i] == '\\' ? '/' : from[i];
    out[len] = 0;
}

/* Writes the reply and its NUL, no more: the caller's buffer may be shorter than it says. */
static void reply(char *ret, int retlen, const char *text)
{
    if (ret && retlen > 0) {
        size_t n = strlen(text);
        if (n > (size_t)retlen - 1)
            n = retlen - 1;
        memcpy(ret, text, n);
        ret[n] = 0;
    }
}

static const char *word_after(const char *cmd, const char *word)
{
    size_t n = strlen(word);
    for (const char *p = cmd; *p; p++)
        if (strncasecmp(p, word, n) == 0 && (p == cmd || p[-1] == ' ') && (p[n] == ' ' || p[n] == 0))
            return p[n] ? p + n + 1 : p + n;
    return NULL;
}

static unsigned int wave_volume = 0xFFFFFFFF;

/* The master volume of the wave output: low word left, high word right. */
int waveOutSetVolume(int device, unsigned int volume)
{
    wave_volume = volume;
    return 0;
}

/* sndPlaySound "plays" a sound that exists (Windows "\\" paths accepted): it answers 1, else 0. */
int sndPlaySoundA(const char *name, int flags)
{
    char path[1024];
    if (name == NULL)
        return 0;
    local_path(name, strlen(name), path, sizeof path);
    return access(path, R_OK) == 0;
}

int mciSendStringA(const char *command, char *ret, int retlen, int hwnd)
{
    char verb[32] = "", name[256] = "";
    char buf[64];
    reply(ret, retlen, "");
    if (!command || sscanf(command, "%31s %255s", verb, name) < 1)
        return MCIERR_UNRECOGNIZED_COMMAND;

    if (strcasecmp(verb, "open") == 0) {
        const char *type = strcasestr(command, " type ");
        const char *alias = word_after(command, "alias");
        if (!type || !alias)
            return MCIERR_MISSING_PARAMETER;
        if (find_device(alias))
            return MCIERR_DEVICE_OPEN;
        struct mci_device *d = NULL;
        for (int i = 0; i < MAX_DEVICES && !d; i++)
            if (!devices[i].used)
                d = &devices[i];
        if (!d)
            return MCIERR_UNRECOGNIZED_COMMAND;
        memset(d, 0, sizeof *d);
        d->to_ms = -1; d->speed = 1000; d->volume = 1000;
        d->bits = 8; d->channels = 1; d->rate = 11025;
        if (strcasecmp(name, "new") == 0) {
            d->capture = 1;
        } else {
            char path[1024];
            local_path(command + 5, type - (command + 5), path, sizeof path);
            d->length_ms = file_length_ms(path);
            if (d->length_ms < 0)
                return MCIERR_FILE_NOT_FOUND;
        }
        snprintf(d->alias, sizeof d->alias, "%s", alias);
        d->used = 1;
        return 0;
    }
    if (strcasecmp(verb, "close") == 0) {
        if (strcasecmp(name, "all") == 0) {
            memset(devices, 0, sizeof devices);
            return 0;
        }
        struct mci_device *d = find_device(name);
        if (!d)
            return MCIERR_INVALID_DEVICE_NAME;
        d->used = 0;
        return 0;
    }

    struct mci_device *d = find_device(name);
    if (!d)
        return MCIERR_INVALID_DEVICE_NAME;
    const char *rest = command + strlen(verb) + 1 + strlen(name);
    while (*rest == ' ') rest++;

    if (strcasecmp(verb, "play") == 0 || strcasecmp(verb, "record") == 0) {
        const char *from = word_after(rest, "from"), *to = word_after(rest, "to");
        if (from)
            d->base_ms = atoll(from);
        else if (!d->capture && d->base_ms >= d->length_ms)
            d->base_ms = 0;
        d->to_ms = to ? atoll(to) : -1;
        d->playing = 1; d->paused = 0;
        d->started_at = now_ms();
        return 0;
    }
    if (strcasecmp(verb, "pause") == 0) {
        hold(d); d->paused = 1;
        return 0;
    }
    if (strcasecmp(verb, "resume") == 0) {
        if (d->paused) { d->paused = 0; d->started_at = now_ms(); }
        return 0;
    }
    if (strcasecmp(verb, "stop") == 0) {
        hold(d); d->playing = 0; d->paused = 0;
        return 0;
    }
    if (strcasecmp(verb, "seek") == 0) {
        const char *to = word_after(rest, "to");
        if (!to)
            return MCIERR_MISSING_PARAMETER;
        d->base_ms = strncasecmp(to, "start", 5) == 0 ? 0 : strncasecmp(to, "end", 3) == 0 ? d->length_ms : atoll(to);
        d->playing = 0; d->paused = 0;
        return 0;
    }
    if (strcasecmp(verb, "status") == 0) {
        if (strncasecmp(rest, "length", 6) == 0)
            snprintf(buf, sizeof buf, "%lld", d->capture ? position_of(d) : d->length_ms);
        else if (strncasecmp(rest, "position", 8) == 0)
            snprintf(buf, sizeof buf, "%lld", position_of(d));
        else if (strncasecmp(rest, "mode", 4) == 0) {
            position_of(d);
            snprintf(buf, sizeof buf, "%s", d->paused ? "paused" : !d->playing ? "stopped" : d->capture ? "recording" : "playing");
        } else if (strncasecmp(rest, "volume", 6) == 0)
            snprintf(buf, sizeof buf, "%d", d->volume);
        else
            return MCIERR_UNRECOGNIZED_COMMAND;
        reply(ret, retlen, buf);
        return 0;
    }
    if (strcasecmp(verb, "set") == 0) {
        const char *v;
        if ((v = word_after(rest, "bitspersample"))) d->bits = atoi(v) == 16 ? 16 : 8;
        else if ((v = word_after(rest, "channels"))) d->channels = atoi(v) == 2 ? 2 : 1;
        else if ((v = word_after(rest, "samplespersec"))) d->rate = atoi(v) > 0 ? atoi(v) : d->rate;
        else if ((v = word_after(rest, "speed"))) { hold(d); d->speed = atoi(v) > 0 ? atoi(v) : 1000; }
        return 0;
    }
    if (strcasecmp(verb, "setaudio") == 0) {
        const char *v = word_after(rest, "to");
        if (v) d->volume = atoi(v);
        return 0;
    }
    if (strcasecmp(verb, "save") == 0) {
        char path[1024];
        if (!d->capture || !*rest)
            return MCIERR_MISSING_PARAMETER;
        local_path(rest, strlen(rest), path, sizeof path);
        return save_wav(d, path);
    }
    return MCIERR_UNRECOGNIZED_COMMAND;
}

int mciGetErrorStringA(int error, char *buffer, int length)
{
    const char *text = "";
    switch (error) {
    case 0: break;
    case MCIERR_INVALID_DEVICE_NAME: text = "The specified device is not open or is not recognized by MCI."; break;
    case MCIERR_FILE_NOT_FOUND: text = "Cannot find the specified file."; break;
    case MCIERR_MISSING_PARAMETER: text = "The specified command requires a parameter."; break;
    case MCIERR_DEVICE_OPEN: text = "The device name is already being used as an alias by this application."; break;
    default: text = "The driver cannot recognize the specified command."; break;
    }
    reply(buffer, length, text);
    return 1;
}
