/* Stand-in for Windows' drive C: loaded with LD_PRELOAD, it turns every '\' into '/' in the
 * path given to these libc calls, so that C:\Casoar\x means ./C:/Casoar/x under the working
 * folder, whichever of the two spellings the program uses. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdarg.h>
#include <stdio.h>
#include <string.h>
#include <dirent.h>
#include <fcntl.h>
#include <sys/stat.h>
#include <sys/types.h>
#include <unistd.h>

static const char *slash(const char *path, char *buffer)
{
    if (path == NULL || strchr(path, '\\') == NULL || strlen(path) >= 4096)
        return path;
    strcpy(buffer, path);
    for (char *c = buffer; *c; c++)
        if (*c == '\\')
            *c = '/';
    return buffer;
}

#define REAL(name) static __typeof__(name) *real; if (!real) real = dlsym(RTLD_NEXT, #name)

#define OPEN(name) \
int name(const char *path, int flags, ...) \
{ \
    char b[4096]; mode_t mode = 0; va_list ap; REAL(name); \
    if (flags & (O_CREAT | O_TMPFILE)) { va_start(ap, flags); mode = va_arg(ap, mode_t); va_end(ap); } \
    return real(slash(path, b), flags, mode); \
}
OPEN(open)
OPEN(open64)

#define ONE(ret, name, type) \
ret name(const char *path, type arg) { char b[4096]; REAL(name); return real(slash(path, b), arg); }
ONE(int, stat, struct stat *)
ONE(int, stat64, struct stat64 *)
ONE(int, lstat, struct stat *)
ONE(int, lstat64, struct stat64 *)
ONE(int, access, int)
ONE(int, mkdir, mode_t)
ONE(int, chmod, mode_t)
ONE(FILE *, fopen, const char *)
ONE(FILE *, fopen64, const char *)

int rmdir(const char *path) { char b[4096]; REAL(rmdir); return real(slash(path, b)); }
int unlink(const char *path) { char b[4096]; REAL(unlink); return real(slash(path, b)); }
DIR *opendir(const char *path) { char b[4096]; REAL(opendir); return real(slash(path, b)); }

int rename(const char *from, const char *to)
{
    char b1[4096], b2[4096]; REAL(rename);
    return real(slash(from, b1), slash(to, b2));
}

int utimensat(int dir, const char *path, const struct timespec times[2], int flags)
{
    char b[4096]; REAL(utimensat);
    return real(dir, slash(path, b), times, flags);
}
