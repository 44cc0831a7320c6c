/* Stand-in for the four Windows kernel32 functions Clue Manager calls, which Mono doesn't have.
   Mono loads it for "kernel32" as libkernel32.so from the program's folder; the build puts it there.
   GetDriveTypeA tells the drive type from the file system that holds the path,
   GetDiskFreeSpaceExA the bytes free and in all on it, GetVersionEx
   answers that it cannot tell a Windows version, and GetLastError gives the last error. */
#include <sys/statvfs.h>
#include <sys/vfs.h>

#define DRIVE_NO_ROOT_DIR 1
#define DRIVE_FIXED 3
#define DRIVE_REMOTE 4
#define DRIVE_CDROM 5
#define DRIVE_RAMDISK 6
#define ERROR_PATH_NOT_FOUND 3
#define ERROR_NOT_SUPPORTED 50

static __thread int last_error;

unsigned int GetDriveTypeA(const char *path)
{
    struct statfs fs;

    if (statfs(path, &fs) != 0) {
        last_error = ERROR_PATH_NOT_FOUND;
        return DRIVE_NO_ROOT_DIR;
    }
    switch ((unsigned long)fs.f_type) {
    case 0x01021994: /* tmpfs */
    case 0x858458f6: /* ramfs */
        return DRIVE_RAMDISK;
    case 0x9660:     /* iso9660 */
    case 0x15013346: /* udf */
        return DRIVE_CDROM;
    case 0x6969:     /* nfs */
    case 0x517b:     /* smb */
    case 0xff534d42: /* cifs */
    case 0xfe534d42: /* smb2 */
        return DRIVE_REMOTE;
    default:
        return DRIVE_FIXED;
    }
}

/* Returns a 64-bit value, as the program's Declare reads one. */
long long GetDiskFreeSpaceExA(const char *path, unsigned long long *available,
                              unsigned long long *total, unsigned long long *free)
{
    struct statvfs fs;

    if (statvfs(path, &fs) != 0) {
        last_error = ERROR_PATH_NOT_FOUND;
        return 0;
    }
    *available = (unsigned long long)fs.f_bavail * fs.f_frsize;
    *total = (unsigned long long)fs.f_blocks * fs.f_frsize;
    *free = (unsigned long long)fs.f_bfree * fs.f_frsize;
    return 1;
}

int GetVersionEx(void *info)
{
    (void)info;
    last_error = ERROR_NOT_SUPPORTED;
    return 0;
}

int GetLastError(void)
{
    return last_error;
}
