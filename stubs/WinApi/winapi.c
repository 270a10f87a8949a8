/*
 * Stand-in for the Windows DLL functions that 002_BRIMEFEN declares (Declare / DllImport):
 *   user32.dll   GetSystemMenu, RemoveMenu, GetDesktopWindow, FindWindow, SetForegroundWindow, DestroyIcon
 *   shell32.dll  ShellExecuteA, SHFileOperationA, SHGetFileInfo, SHGetSpecialFolderPathA
 *   kernel32.dll GetShortPathName
 * Built as libbrimefenwin.so (WinApi.targets) and reached through the <dllmap> entries of BRIMEFEN.exe.config.
 * Mono passes the Ansi and Auto strings as UTF-8; paths may use '\' and '..', and are turned into Linux paths.
 */
#define _GNU_SOURCE
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <stdint.h>
#include <errno.h>
#include <unistd.h>
#include <fcntl.h>
#include <dirent.h>
#include <dlfcn.h>
#include <ftw.h>
#include <sys/stat.h>
#include <sys/wait.h>

#define MAX_PATH 260
#define PATHBUF 4096

/* SHFILEOPSTRUCT as CDFileHandling.vb declares it: Sequential, Pack:=1, Boolean as a 4-byte BOOL. */
#pragma pack(push, 1)
typedef struct {
    intptr_t hWnd;
    int wFunc;
    const char *pFrom;      /* a path list on Windows; see SHFileOperationA */
    const char *pTo;
    unsigned short fFlags;
    int fAnyOperationsAborted;
    int hNameMappings;
    const char *lpszProgressTitle;
} SHFILEOPSTRUCT;
#pragma pack(pop)

/* SHFILEINFO as フォルダー選択.vb declares it: default layout, Ansi ByValTStr 260 and 80. */
typedef struct {
    intptr_t hIcon;
    int iIcon;
    int dwAttributes;
    char szDisplayName[MAX_PATH];
    char szTypeName[80];
} SHFILEINFO;

enum { FO_MOVE = 1, FO_COPY = 2, FO_DELETE = 3 };
enum { SHGFI_OPENICON = 2, SHGFI_ICON = 0x100, SHGFI_DISPLAYNAME = 0x200 };

/* A Windows-style path to a Linux one: '\' becomes '/', and "." and ".." parts are resolved by name, as Windows does. */
static void unix_path(const char *in, char *out)
{
    char tmp[PATHBUF];
    size_t n = 0;
    int abs;
    char *part, *save;

    snprintf(tmp, sizeof tmp, "%s", in);
    for (char *p = tmp; *p; p++)
        if (*p == '\\') *p = '/';
    abs = tmp[0] == '/';
    out[0] = '\0';
    for (part = strtok_r(tmp, "/", &save); part; part = strtok_r(NULL, "/", &save)) {
        if (strcmp(part, ".") == 0) continue;
        if (strcmp(part, "..") == 0) {
            char *slash = strrchr(out, '/');
            if (n > 0 && strcmp(slash ? slash + 1 : out, "..") != 0) {
                n = slash ? (size_t)(slash - out) : 0;
                out[n] = '\0';
                continue;
            }
            if (abs) continue;
        }
        n += snprintf(out + n, PATHBUF - n, "%s%s", (n > 0 || abs) ? "/" : "", part);
    }
    if (n == 0) strcpy(out, abs ? "/" : ".");
}

static int is_dir(const char *p)
{
    struct stat st;
    return stat(p, &st) == 0 && S_ISDIR(st.st_mode);
}

static const char *base_name(const char *p)
{
    const char *s = strrchr(p, '/');
    return (s && s[1]) ? s + 1 : p;
}

/* mkdir -p */
static int make_dirs(const char *path)
{
    char tmp[PATHBUF];
    snprintf(tmp, sizeof tmp, "%s", path);
    for (char *p = tmp + 1; *p; p++) {
        if (*p != '/') continue;
        *p = '\0';
        if (mkdir(tmp, 0777) != 0 && errno != EEXIST) return -1;
        *p = '/';
    }
    return (mkdir(tmp, 0777) == 0 || errno == EEXIST) ? 0 : -1;
}

static int copy_file(const char *src, const char *dst)
{
    char buf[65536];
    struct stat st;
    ssize_t r = 0;
    int in, out;

    if ((in = open(src, O_RDONLY)) < 0) return -1;
    fstat(in, &st);
    if ((out = open(dst, O_WRONLY | O_CREAT | O_TRUNC, st.st_mode & 0777)) < 0) { close(in); return -1; }
    while ((r = read(in, buf, sizeof buf)) > 0)
        if (write(out, buf, r) != r) { r = -1; break; }
    struct timespec times[2] = { st.st_atim, st.st_mtim };   /* Windows keeps the modified time of a copy */
    futimens(out, times);
    close(in);
    if (close(out) != 0) r = -1;
    return r < 0 ? -1 : 0;
}

/* Copies a file or a whole folder to dst (a folder merges into an existing folder of that name). */
static int copy_tree(const char *src, const char *dst)
{
    DIR *d;
    struct dirent *e;
    char s[PATHBUF], t[PATHBUF];
    int rc = 0;

    if (!is_dir(src)) return copy_file(src, dst);
    if (make_dirs(dst) != 0 || (d = opendir(src)) == NULL) return -1;
    while ((e = readdir(d)) != NULL) {
        if (strcmp(e->d_name, ".") == 0 || strcmp(e->d_name, "..") == 0) continue;
        snprintf(s, sizeof s, "%s/%s", src, e->d_name);
        snprintf(t, sizeof t, "%s/%s", dst, e->d_name);
        if (copy_tree(s, t) != 0) rc = -1;
    }
    closedir(d);
    return rc;
}

static int remove_entry(const char *p, const struct stat *st, int flag, struct FTW *ftw)
{
    (void)st; (void)flag; (void)ftw;
    return remove(p);
}

static int delete_tree(const char *p)
{
    return nftw(p, remove_entry, 32, FTW_DEPTH | FTW_PHYS);
}

/* Copies, moves or deletes pFrom; into pTo when pTo is an existing folder (A into B gives B/A), else as pTo.
 * pFrom is a double-NUL-terminated list on Windows, but Mono ends a marshalled string at its first NUL,
 * so only the first path arrives (every caller passes one). */
int SHFileOperationA(SHFILEOPSTRUCT *op)
{
    char src[PATHBUF], to[PATHBUF], dst[PATHBUF];
    struct stat st;

    if (op == NULL || op->pFrom == NULL || op->pFrom[0] == '\0') return 0x402;
    op->fAnyOperationsAborted = 0;
    unix_path(op->pFrom, src);
    if (lstat(src, &st) != 0) return 2;                         /* ERROR_FILE_NOT_FOUND */
    if (op->wFunc == FO_DELETE) return delete_tree(src) == 0 ? 0 : 0x402;
    if ((op->wFunc != FO_COPY && op->wFunc != FO_MOVE) || op->pTo == NULL || op->pTo[0] == '\0') return 0x402;
    unix_path(op->pTo, to);
    if (is_dir(to)) snprintf(dst, sizeof dst, "%s/%s", to, base_name(src));
    else snprintf(dst, sizeof dst, "%s", to);
    if (strcmp(src, dst) == 0) return 0;
    {   /* the folder that holds the target is made, as Windows does */
        char parent[PATHBUF], *slash;
        snprintf(parent, sizeof parent, "%s", dst);
        slash = strrchr(parent, '/');
        if (slash && slash != parent) { *slash = '\0'; make_dirs(parent); }
    }
    if (op->wFunc == FO_MOVE && rename(src, dst) == 0) return 0;
    if (copy_tree(src, dst) != 0) return 0x402;
    if (op->wFunc == FO_MOVE && delete_tree(src) != 0) return 0x402;
    return 0;
}

/* No short (8.3) names here: the path as given, when it exists; 0 when it does not. */
int GetShortPathName(const char *path, char *buf, int len)
{
    char p[PATHBUF];
    struct stat st;
    int n;

    if (path == NULL) return 0;
    unix_path(path, p);
    if (stat(p, &st) != 0) return 0;
    n = (int)strlen(path);
    if (buf == NULL || n + 1 > len) return n + 1;
    memcpy(buf, path, n + 1);
    return n;
}

/* CSIDL_DESKTOP (0) / CSIDL_DESKTOPDIRECTORY (0x10): ~/Desktop, or home without one; CSIDL_PERSONAL (5): home. */
int SHGetSpecialFolderPathA(intptr_t hwndOwner, char *path, int nFolder, int fCreate)
{
    const char *home = getenv("HOME");
    char p[PATHBUF];

    (void)hwndOwner;
    if (path == NULL || home == NULL || home[0] == '\0') return 0;
    if (nFolder == 0 || nFolder == 0x10) {
        snprintf(p, sizeof p, "%s/Desktop", home);
        if (!is_dir(p) && !fCreate) snprintf(p, sizeof p, "%s", home);
    } else if (nFolder == 5) {
        snprintf(p, sizeof p, "%s", home);
    } else {
        return 0;
    }
    if (fCreate && make_dirs(p) != 0) return 0;
    if (strlen(p) >= 256) return 0;                 /* the callers' buffer: 256 characters */
    strcpy(path, p);
    return 1;
}

/* Under Mono an HICON is a libgdiplus bitmap (what Icon.FromHandle takes): a 16x16 folder, closed or open. */
static intptr_t folder_icon(int open)
{
    static uint32_t px[2][16 * 16];
    void *gdip = dlopen("libgdiplus.so.0", RTLD_LAZY | RTLD_NOLOAD);
    int (*create)(int, int, int, int, void *, void **);
    void *bmp = NULL;

    if (gdip == NULL) gdip = dlopen("libgdiplus.so.0", RTLD_LAZY);
    if (gdip == NULL || (create = (int (*)(int, int, int, int, void *, void **))dlsym(gdip, "GdipCreateBitmapFromScan0")) == NULL)
        return 0;
    for (int y = 0; y < 16; y++)
        for (int x = 0; x < 16; x++) {
            int tab = y >= 2 && y < 4 && x >= 1 && x < 7, body = y >= 4 && y < 14 && x >= 1 && x < 15;
            int edge = body && (y == 4 || y == 13 || x == 1 || x == 14);
            px[open][y * 16 + x] = (tab || edge) ? 0xFFB08000u : body ? (open ? 0xFFFFF0A0u : 0xFFF0D060u) : 0;
        }
    if (create(16, 16, 64, 0x26200A /* PixelFormat32bppARGB */, px[open], &bmp) != 0) return 0;
    return (intptr_t)bmp;
}

/* Display name (the last part of the path) and a folder icon; nonzero when the path exists.
 * フォルダー選択 hands hIcon to Icon.FromHandle unchecked, so a zero handle would stop the tree. */
intptr_t SHGetFileInfo(const char *pszPath, int dwFileAttributes, SHFILEINFO *psfi, int cbFileInfo, int uFlags)
{
    char p[PATHBUF];
    struct stat st;

    (void)dwFileAttributes;
    if (pszPath == NULL || psfi == NULL || cbFileInfo < (int)sizeof(SHFILEINFO)) return 0;
    memset(psfi, 0, sizeof *psfi);
    unix_path(pszPath, p);
    if (stat(p, &st) != 0) return 0;
    psfi->iIcon = (uFlags & SHGFI_OPENICON) ? 1 : 0;
    if (uFlags & SHGFI_ICON) psfi->hIcon = folder_icon(psfi->iIcon);
    if (uFlags & SHGFI_DISPLAYNAME) snprintf(psfi->szDisplayName, MAX_PATH, "%s", base_name(p));
    return 1;
}

int DestroyIcon(intptr_t hIcon)
{
    int (*dispose)(void *);
    void *gdip = dlopen("libgdiplus.so.0", RTLD_LAZY | RTLD_NOLOAD);

    if (hIcon == 0 || gdip == NULL || (dispose = (int (*)(void *))dlsym(gdip, "GdipDisposeImage")) == NULL) return 0;
    return dispose((void *)hIcon) == 0;
}

/* Opens the file with xdg-open (not waited for): 42 on success, 2 for a missing file, 31 with no opener, as Windows answers. */
int ShellExecuteA(intptr_t hWnd, const char *lpOperation, const char *lpFile, const char *lpParameters,
                  const char *lpDirectory, int nShowCmd)
{
    char file[PATHBUF], dir[PATHBUF], opener[PATHBUF] = "";
    const char *path = getenv("PATH");
    struct stat st;
    pid_t pid;

    (void)hWnd; (void)lpOperation; (void)lpParameters; (void)nShowCmd;
    if (lpFile == NULL) return 2;
    unix_path(lpFile, file);
    if (stat(file, &st) != 0) return 2;                          /* ERROR_FILE_NOT_FOUND */
    for (const char *p = path ? path : "/usr/bin"; *p && !opener[0]; p += strcspn(p, ":") + (p[strcspn(p, ":")] != '\0')) {
        snprintf(opener, sizeof opener, "%.*s/xdg-open", (int)strcspn(p, ":"), p);
        if (access(opener, X_OK) != 0) opener[0] = '\0';
    }
    if (!opener[0]) return 31;                                   /* SE_ERR_NOASSOC: nothing opens it */
    dir[0] = '\0';
    if (lpDirectory && lpDirectory[0]) unix_path(lpDirectory, dir);
    if ((pid = fork()) < 0) return 8;                            /* SE_ERR_OOM */
    if (pid == 0) {                                              /* the grandchild runs on alone */
        if (fork() == 0) {
            if (dir[0]) (void)chdir(dir);
            execl(opener, "xdg-open", file, (char *)NULL);
            _exit(127);
        }
        _exit(0);
    }
    waitpid(pid, NULL, 0);
    return 42;
}

/* Window handles come from Mono's WinForms: there is no system menu to take the Close item from. */
intptr_t GetSystemMenu(intptr_t hWnd, int bRevert)
{
    return bRevert ? 0 : hWnd;
}

int RemoveMenu(intptr_t hMenu, int nPosition, int wFlags)
{
    (void)nPosition; (void)wFlags;
    return hMenu != 0;
}

int GetDesktopWindow(void)
{
    return 0x10010;     /* a nonzero handle; ShellExecute takes it and needs none */
}

intptr_t FindWindow(const char *lpClassName, const char *lpWindowName)
{
    (void)lpClassName; (void)lpWindowName;
    return 0;           /* no Win32 windows (Excel) to find */
}

int SetForegroundWindow(intptr_t hWnd)
{
    return hWnd != 0;
}
