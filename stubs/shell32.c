/* Stand-in for the Windows shell32 DLL: only SHCreateDirectoryExA, the one call that
   frm_Main.GetAllFiles makes. Build: gcc -shared -fPIC -o libshell32.so shell32.c */
#include <errno.h>
#include <string.h>
#include <sys/stat.h>

static int is_dir(const char *p)
{
    struct stat st;
    return stat(p, &st) == 0 && S_ISDIR(st.st_mode);
}

/* Creates every missing level of path; backslashes count as separators.
   Returns 0 when created, 183 (ERROR_ALREADY_EXISTS) when the folder is there, else a Win32 code. */
int SHCreateDirectoryExA(void *hwnd, const char *path, void *psa)
{
    char buf[4096];
    size_t i, n = strlen(path);

    if (n == 0 || n >= sizeof buf)
        return 161; /* ERROR_BAD_PATHNAME */
    for (i = 0; i <= n; i++)
        buf[i] = path[i] == '\\' ? '/' : path[i];
    if (is_dir(buf))
        return 183;
    for (i = 1; i <= n; i++) {
        if (buf[i] != '/' && buf[i] != '\0')
            continue;
        buf[i] = '\0';
        /* A file in the way of a middle level fails at the next level (3, ERROR_PATH_NOT_FOUND). */
        if (!is_dir(buf) && mkdir(buf, 0777) != 0 && (errno != EEXIST || path[i] == '\0'))
            return errno == EACCES ? 5 : errno == EEXIST ? 80 : 3;
        buf[i] = path[i] == '\0' ? '\0' : '/';
    }
    return 0;
}
