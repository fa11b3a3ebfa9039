/* Stand-in for the Windows file system (LD_PRELOAD library).
   Any path that holds a drive form "X:\" (also behind the working-folder prefix .NET adds) is
   rewritten to $FE2_DRIVES/x/<rest>, reading '\' as '/' and matching each part of <rest>
   case-insensitively against what exists; a part that does not exist keeps the case given.
   Making a folder makes its missing parents too. Other paths pass through untouched. */
#define _GNU_SOURCE
#include <ctype.h>
#include <dirent.h>
#include <dlfcn.h>
#include <errno.h>
#include <fcntl.h>
#include <limits.h>
#include <stdarg.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <sys/time.h>
#include <unistd.h>
#include <utime.h>

#define REAL(name) static __typeof__(name) *real; if (!real) real = (__typeof__(name) *)dlsym(RTLD_NEXT, #name)

int __xstat(int, const char *, struct stat *);
int __xstat64(int, const char *, struct stat64 *);
int __lxstat(int, const char *, struct stat *);
int __lxstat64(int, const char *, struct stat64 *);
int __fxstatat(int, int, const char *, struct stat *, int);
int __fxstatat64(int, int, const char *, struct stat64 *, int);
int __open_2(const char *, int);
int __open64_2(const char *, int);

/* Finds the entry of folder dir whose name equals part, exactly or else ignoring case. */
static void match(const char *dir, char *part) {
    static DIR *(*real_opendir)(const char *);
    if (!real_opendir) real_opendir = dlsym(RTLD_NEXT, "opendir");
    DIR *d = real_opendir(dir);
    if (!d) return;
    struct dirent *e;
    char found[NAME_MAX + 1] = "";
    while ((e = readdir(d))) {
        if (strcmp(e->d_name, part) == 0) { found[0] = 0; break; }
        if (!found[0] && strcasecmp(e->d_name, part) == 0) strcpy(found, e->d_name);
    }
    closedir(d);
    if (found[0]) strcpy(part, found);
}

/* Writes the mapped path of in to out and returns out, or returns in when it has no drive form. */
static const char *map(const char *in, char *out) {
    const char *root = getenv("FE2_DRIVES"), *p = NULL;
    if (!in || !root) return in;
    for (const char *s = in; s[0] && s[1] && s[2]; s++)
        if (isalpha((unsigned char)s[0]) && s[1] == ':' && s[2] == '\\' && (s == in || s[-1] == '/')) { p = s; break; }
    if (!p) return in;
    int n = snprintf(out, PATH_MAX, "%s/%c", root, tolower((unsigned char)p[0]));
    for (const char *r = p + 3; *r && n < PATH_MAX - 1;) {
        while (*r == '\\' || *r == '/') r++;
        size_t len = strcspn(r, "\\/");
        if (!len) break;
        char part[NAME_MAX + 1];
        if (len > NAME_MAX) len = NAME_MAX;
        memcpy(part, r, len);
        part[len] = 0;
        r += len;
        match(out, part);
        n += snprintf(out + n, PATH_MAX - n, "/%s", part);
    }
    return out;
}

/* Makes each missing folder above path. */
static void parents(const char *path) {
    static int (*real_mkdir)(const char *, mode_t);
    if (!real_mkdir) real_mkdir = dlsym(RTLD_NEXT, "mkdir");
    char buf[PATH_MAX];
    snprintf(buf, sizeof buf, "%s", path);
    for (char *s = buf + 1; (s = strchr(s, '/')); s++) {
        *s = 0;
        real_mkdir(buf, 0777);
        *s = '/';
    }
}

#define MODE_ARG mode_t mode = 0; if (flags & (O_CREAT | O_TMPFILE)) { va_list ap; va_start(ap, flags); mode = va_arg(ap, mode_t); va_end(ap); }
int open(const char *path, int flags, ...) { MODE_ARG REAL(open); char b[PATH_MAX]; return real(map(path, b), flags, mode); }
int open64(const char *path, int flags, ...) { MODE_ARG REAL(open64); char b[PATH_MAX]; return real(map(path, b), flags, mode); }
int openat(int fd, const char *path, int flags, ...) { MODE_ARG REAL(openat); char b[PATH_MAX]; return real(fd, map(path, b), flags, mode); }
int openat64(int fd, const char *path, int flags, ...) { MODE_ARG REAL(openat64); char b[PATH_MAX]; return real(fd, map(path, b), flags, mode); }
int __open_2(const char *path, int flags) { REAL(__open_2); char b[PATH_MAX]; return real(map(path, b), flags); }
int __open64_2(const char *path, int flags) { REAL(__open64_2); char b[PATH_MAX]; return real(map(path, b), flags); }
int creat(const char *path, mode_t mode) { REAL(creat); char b[PATH_MAX]; return real(map(path, b), mode); }
int creat64(const char *path, mode_t mode) { REAL(creat64); char b[PATH_MAX]; return real(map(path, b), mode); }
FILE *fopen(const char *path, const char *m) { REAL(fopen); char b[PATH_MAX]; return real(map(path, b), m); }
FILE *fopen64(const char *path, const char *m) { REAL(fopen64); char b[PATH_MAX]; return real(map(path, b), m); }

int stat(const char *path, struct stat *st) { REAL(stat); char b[PATH_MAX]; return real(map(path, b), st); }
int stat64(const char *path, struct stat64 *st) { REAL(stat64); char b[PATH_MAX]; return real(map(path, b), st); }
int lstat(const char *path, struct stat *st) { REAL(lstat); char b[PATH_MAX]; return real(map(path, b), st); }
int lstat64(const char *path, struct stat64 *st) { REAL(lstat64); char b[PATH_MAX]; return real(map(path, b), st); }
int fstatat(int fd, const char *path, struct stat *st, int fl) { REAL(fstatat); char b[PATH_MAX]; return real(fd, map(path, b), st, fl); }
int fstatat64(int fd, const char *path, struct stat64 *st, int fl) { REAL(fstatat64); char b[PATH_MAX]; return real(fd, map(path, b), st, fl); }
int __xstat(int v, const char *path, struct stat *st) { REAL(__xstat); char b[PATH_MAX]; return real(v, map(path, b), st); }
int __xstat64(int v, const char *path, struct stat64 *st) { REAL(__xstat64); char b[PATH_MAX]; return real(v, map(path, b), st); }
int __lxstat(int v, const char *path, struct stat *st) { REAL(__lxstat); char b[PATH_MAX]; return real(v, map(path, b), st); }
int __lxstat64(int v, const char *path, struct stat64 *st) { REAL(__lxstat64); char b[PATH_MAX]; return real(v, map(path, b), st); }
int __fxstatat(int v, int fd, const char *path, struct stat *st, int fl) { REAL(__fxstatat); char b[PATH_MAX]; return real(v, fd, map(path, b), st, fl); }
int __fxstatat64(int v, int fd, const char *path, struct stat64 *st, int fl) { REAL(__fxstatat64); char b[PATH_MAX]; return real(v, fd, map(path, b), st, fl); }

int access(const char *path, int m) { REAL(access); char b[PATH_MAX]; return real(map(path, b), m); }
int faccessat(int fd, const char *path, int m, int fl) { REAL(faccessat); char b[PATH_MAX]; return real(fd, map(path, b), m, fl); }
int mkdir(const char *path, mode_t m) {
    REAL(mkdir); char b[PATH_MAX]; const char *p = map(path, b);
    if (p != path) parents(p);
    return real(p, m);
}
int mkdirat(int fd, const char *path, mode_t m) {
    REAL(mkdirat); char b[PATH_MAX]; const char *p = map(path, b);
    if (p != path) parents(p);
    return real(fd, p, m);
}
int rmdir(const char *path) { REAL(rmdir); char b[PATH_MAX]; return real(map(path, b)); }
int unlink(const char *path) { REAL(unlink); char b[PATH_MAX]; return real(map(path, b)); }
int unlinkat(int fd, const char *path, int fl) { REAL(unlinkat); char b[PATH_MAX]; return real(fd, map(path, b), fl); }
int rename(const char *from, const char *to) { REAL(rename); char a[PATH_MAX], b[PATH_MAX]; return real(map(from, a), map(to, b)); }
int renameat(int f1, const char *from, int f2, const char *to) { REAL(renameat); char a[PATH_MAX], b[PATH_MAX]; return real(f1, map(from, a), f2, map(to, b)); }
DIR *opendir(const char *path) { REAL(opendir); char b[PATH_MAX]; return real(map(path, b)); }
int chmod(const char *path, mode_t m) { REAL(chmod); char b[PATH_MAX]; return real(map(path, b), m); }
int fchmodat(int fd, const char *path, mode_t m, int fl) { REAL(fchmodat); char b[PATH_MAX]; return real(fd, map(path, b), m, fl); }
int utimensat(int fd, const char *path, const struct timespec t[2], int fl) { REAL(utimensat); char b[PATH_MAX]; return real(fd, map(path, b), t, fl); }
int utimes(const char *path, const struct timeval t[2]) { REAL(utimes); char b[PATH_MAX]; return real(map(path, b), t); }
int utime(const char *path, const struct utimbuf *t) { REAL(utime); char b[PATH_MAX]; return real(map(path, b), t); }
