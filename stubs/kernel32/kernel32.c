/*
 * Stand-in for the kernel32.dll functions that DigiStore declares (GetVolumeInformationA in
 * KeyManagement, GetShortPathName in DigiStoreApplication and DigiStoreConsumer), for Linux.
 * kernel32.targets builds it with gcc and copies it beside the assembly; the assembly's .config
 * maps each kernel32.dll entry to it with a dllmap dllentry.
 */
#include <stdint.h>
#include <string.h>
#include <sys/statvfs.h>

typedef int BOOL;
typedef uint32_t DWORD;

/* Root path "X:\" (or "X:" / "X:/") names the root file system; any other path names the file
 * system that holds it. The serial is the file system id from statvfs, cut to a DWORD as on
 * Windows. The volume label and file system name are not known here and come back empty. */
BOOL GetVolumeInformationA(const char *lpRootPathName, char *lpVolumeNameBuffer, DWORD nVolumeNameSize,
                           DWORD *lpVolumeSerialNumber, DWORD *lpMaximumComponentLength,
                           DWORD *lpFileSystemFlags, char *lpFileSystemNameBuffer, DWORD nFileSystemNameSize)
{
    const char *path = lpRootPathName;
    struct statvfs st;

    if (path == NULL || (strlen(path) <= 3 && strlen(path) >= 2 && path[1] == ':'
                         && (path[2] == '\0' || path[2] == '\\' || path[2] == '/')))
        path = "/";
    if (statvfs(path, &st) != 0)
        return 0;
    if (lpVolumeSerialNumber)
        *lpVolumeSerialNumber = (DWORD)st.f_fsid;
    if (lpMaximumComponentLength)
        *lpMaximumComponentLength = (DWORD)st.f_namemax;
    if (lpFileSystemFlags)
        *lpFileSystemFlags = 0;
    if (lpVolumeNameBuffer && nVolumeNameSize > 0)
        lpVolumeNameBuffer[0] = '\0';
    if (lpFileSystemNameBuffer && nFileSystemNameSize > 0)
        lpFileSystemNameBuffer[0] = '\0';
    return 1;
}

/* Linux has no short (8.3) names, so the short form of a path is the path itself. Returns its
 * length, or, when cchBuffer is too small, the size needed including the terminating null. */
DWORD GetShortPathNameA(const char *lpszLongPath, char *lpszShortPath, DWORD cchBuffer)
{
    size_t len;

    if (lpszLongPath == NULL)
        return 0;
    len = strlen(lpszLongPath);
    if (lpszShortPath == NULL || len + 1 > cchBuffer)
        return (DWORD)(len + 1);
    memmove(lpszShortPath, lpszLongPath, len + 1);
    return (DWORD)len;
}
