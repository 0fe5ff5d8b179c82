/* Stand-in for the three Windows kernel32 calls the program declares: FindFirstFileA,
   FindNextFileA and FindClose, a file search over this machine's folders. Backslashes in the
   path become '/', its last part is a wildcard pattern matched without case (fnmatch), and each
   hit fills the WIN32_FIND_DATA layout of the program's Declare (ANSI, 260 + 14 name bytes).
   Handles are small numbers, since the program keeps them in a 32-bit Integer; -1 is failure. */
#define _GNU_SOURCE
#include <dirent.h>
#include <fnmatch.h>
#include <stdint.h>
#include <stdio.h>
#include <string.h>
#include <sys/stat.h>

typedef struct { uint32_t dwLowDateTime, dwHighDateTime; } FILETIME;
typedef struct {
    uint32_t dwFileAttributes;
    FILETIME ftCreationTime, ftLastAccessTime, ftLastWriteTime;
    uint32_t nFileSizeHigh, nFileSizeLow, dwReserved0, dwReserved1;
    char cFileName[260];
    char cAlternateFileName[14];
} WIN32_FIND_DATAA;

static struct { DIR *dir; char path[4096]; char pattern[260]; } searches[64];

static FILETIME filetime(time_t t)
{
    /* 100 ns ticks since 1601-01-01. */
    uint64_t v = ((uint64_t)t + 11644473600ULL) * 10000000ULL;
    FILETIME f = { (uint32_t)v, (uint32_t)(v >> 32) };
    return f;
}

static int next_match(int i, WIN32_FIND_DATAA *fd)
{
    struct dirent *e;
    char full[4096 + 260];
    struct stat st;
    while ((e = readdir(searches[i].dir)) != NULL) {
        if (fnmatch(searches[i].pattern, e->d_name, FNM_CASEFOLD) != 0) continue;
        snprintf(full, sizeof full, "%s/%s", searches[i].path, e->d_name);
        if (stat(full, &st) != 0 || strlen(e->d_name) >= sizeof fd->cFileName) continue;
        memset(fd, 0, sizeof *fd);
        fd->dwFileAttributes = S_ISDIR(st.st_mode) ? 0x10 : 0x80; /* directory : normal */
        fd->ftCreationTime = filetime(st.st_ctime);
        fd->ftLastAccessTime = filetime(st.st_atime);
        fd->ftLastWriteTime = filetime(st.st_mtime);
        if (!S_ISDIR(st.st_mode)) {
            fd->nFileSizeHigh = (uint32_t)((uint64_t)st.st_size >> 32);
            fd->nFileSizeLow = (uint32_t)st.st_size;
        }
        strcpy(fd->cFileName, e->d_name);
        return 1;
    }
    return 0;
}

static int valid(int h)
{
    return h >= 1 && h <= (int)(sizeof searches / sizeof searches[0]) && searches[h - 1].dir != NULL;
}

int FindFirstFileA(const char *name, WIN32_FIND_DATAA *fd)
{
    int i;
    char path[4096], *slash, *c;
    for (i = 0; i < (int)(sizeof searches / sizeof searches[0]) && searches[i].dir != NULL; i++);
    if (name == NULL || i == (int)(sizeof searches / sizeof searches[0]) || strlen(name) >= sizeof path) return -1;
    strcpy(path, name);
    for (c = path; *c; c++) if (*c == '\\') *c = '/';
    slash = strrchr(path, '/');
    snprintf(searches[i].pattern, sizeof searches[i].pattern, "%s", slash ? slash + 1 : path);
    if (slash == NULL) strcpy(path, ".");
    else if (slash == path) slash[1] = '\0';
    else *slash = '\0';
    strcpy(searches[i].path, path);
    searches[i].dir = opendir(path);
    if (searches[i].dir == NULL) return -1;
    if (!next_match(i, fd)) {
        closedir(searches[i].dir);
        searches[i].dir = NULL;
        return -1;
    }
    return i + 1;
}

int FindNextFileA(int h, WIN32_FIND_DATAA *fd)
{
    return valid(h) ? next_match(h - 1, fd) : 0;
}

int FindClose(int h)
{
    if (!valid(h)) return 0;
    closedir(searches[h - 1].dir);
    searches[h - 1].dir = NULL;
    return 1;
}
