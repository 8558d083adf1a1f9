/* Stand-in for the Windows DLLs that the two Visual Basic programs call through Declare
 * (kernel32, user32, winmm). It is a plain replacement for a stand-in machine: the drives, the
 * memory and the display of this machine, and a sound card that makes no sound.
 * Mono sends the calls here through the <dllmap> entries in each program's .exe.config.
 *
 * Setting: WINAPI_CDROM names the folder that stands for the CD drive. When it is set, the drive
 * list is "C:/" (fixed) and "D:/" (CD-ROM), and "D:" in the current folder is made a link to it,
 * so that the program's own "D:/" + "SlideShowPhotos" reaches that folder. Unset: no CD drive. */
#include <stdio.h>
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

/* The Visual Basic MEMORYSTATUS declares every field as Long, so each is 8 bytes here. */
void GlobalMemoryStatus(long long *status)
{
    struct sysinfo si;
    sysinfo(&si);
    unsigned long long unit = si.mem_unit ? si.mem_unit : 1;
    unsigned long long total = si.totalram * unit, avail = (si.freeram + si.bufferram) * unit;
    status[0] = 64;
    status[1] = total ? (long long)(100 - avail * 100 / total) : 0;
    status[2] = (long long)total;
    status[3] = (long long)avail;
    status[4] = (long long)((si.totalram + si.totalswap) * unit);
    status[5] = (long long)((si.freeram + si.freeswap) * unit);
    status[6] = (long long)total;
    status[7] = (long long)avail;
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

/* ---- winmm: a sound card that makes no sound ---- */

static unsigned int wave_volume = 0xFFFFFFFF;

/* The master volume of the wave output: low word left, high word right. */
int waveOutSetVolume(int device, unsigned int volume)
{
    wave_volume = volume;
    return 0;
}

int sndPlaySoundA(const char *name, int flags)
{
    return name != NULL && access(name, R_OK) == 0;
}

int mciSendStringA(const char *command, char *ret, int retlen, int hwnd)
{
    if (ret && retlen > 0)
        ret[0] = 0;
    return 0;
}

int mciGetErrorStringA(int error, char *buffer, int length)
{
    if (buffer && length > 0)
        buffer[0] = 0;
    return 1;
}
