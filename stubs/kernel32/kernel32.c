/* Stand-in for the three kernel32 calls the program makes (a Windows DLL, not to be had here).
   Mono loads libkernel32.so from the program's folder for Lib "kernel32".
   CreateFileA("\\.\COMn") opens the file COMn in the working directory, as the MSComm stand-in
   does; GetVersionExA reports the running kernel's version. */
#include <fcntl.h>
#include <stdio.h>
#include <string.h>
#include <sys/utsname.h>
#include <unistd.h>

typedef struct {
    int dwOSVersionInfoSize, dwMajorVersion, dwMinorVersion, dwBuildNumber, dwPlatformId;
    char szCSDVersion[128];
} OSVERSIONINFO;

#define VER_PLATFORM_WIN32_NT 2

int CreateFileA(const char *name, int access, int share, void *security, int disposition,
                int flags, int template_file)
{
    const char *device = "\\\\.\\";
    if (strncmp(name, device, strlen(device)) == 0) name += strlen(device);
    return open(name, O_RDWR | O_NOCTTY | O_NONBLOCK); /* -1 when it cannot be opened */
}

int CloseHandle(int handle)
{
    return close(handle) == 0;
}

int GetVersionExA(OSVERSIONINFO *info)
{
    struct utsname host;
    if (uname(&host) != 0) return 0;
    info->dwMajorVersion = info->dwMinorVersion = info->dwBuildNumber = 0;
    sscanf(host.release, "%d.%d.%d", &info->dwMajorVersion, &info->dwMinorVersion, &info->dwBuildNumber);
    info->dwPlatformId = VER_PLATFORM_WIN32_NT;
    snprintf(info->szCSDVersion, sizeof info->szCSDVersion, "%s", host.sysname);
    return 1;
}
